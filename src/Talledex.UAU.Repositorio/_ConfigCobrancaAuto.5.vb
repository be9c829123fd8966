' Builds equality filters and cached aggregate selectors for the _ConfigCobrancaAuto entity, one
' accessor per column. In WhereClause, each TearOffWhereParameter getter creates a WhereParameter
' from a column-name literal, the matching Parameters entry and Operand.Equal, then registers it
' on the owning entity's Query under that entity's QuerySource, so reading the property is itself
' what adds the condition. AggregateClause keeps the BusinessEntity given to its constructor and
' builds one TearOffAggregateParameter on first use. Each column property pulls its
' AggregateParameter from that tear-off once and stores it in a private _W field. Where-properties
' therefore add a new condition on every read, while aggregate properties return the same cached
' object after the first.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ConfigCobrancaAuto
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Reading this getter changes the query. Each access builds a new WhereParameter for
			''' Descr_cca and hands it to AddWhereParemeter, so reading the property twice makes two
			''' registration calls for the same column. Read it once and keep the returned object
			''' when only one condition is wanted.
			''' </summary>
			Public ReadOnly Property Descr_cca() As WhereParameter
				Get
					' Arguments are evaluated before any registration happens: the column literal,
					' then Parameters.Descr_cca, then the fixed Equal operand. Every getter in
					' this class starts its condition as an equality test.
					Dim where As WhereParameter = New WhereParameter("Descr_cca", Parameters.Descr_cca, WhereParameter.Operand.Equal)
					' The condition goes to the query of the entity reached through _clause,
					' tagged with that entity's QuerySource. If _clause or its _entity is Nothing,
					' this line throws NullReferenceException after the parameter is built but
					' before anything is registered.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets back the same local instance that was just passed to
					' AddWhereParemeter.
					Return where
				End Get
			End Property

			''' <summary>
			''' The column string, the Parameters member and the property name are all spelled
			''' GerarParcelasDeVendas_cca. If you rename one, rename all three together, or the
			''' property will filter a different column than its name shows.
			''' </summary>
			Public ReadOnly Property GerarParcelasDeVendas_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("GerarParcelasDeVendas_cca", Parameters.GerarParcelasDeVendas_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This getter follows the same build-register-return sequence as the others. The only
			''' difference between these getters is the column name, which is used both as the
			''' literal and as the Parameters member.
			''' </summary>
			Public ReadOnly Property GerarParcelasDeTransFin_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("GerarParcelasDeTransFin_cca", Parameters.GerarParcelasDeTransFin_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Worked order: reading ExecutarTodoDia_cca and then ValorMinimoBoleto_cca makes two
			''' AddWhereParemeter calls in that order, one from each getter, against the same entity
			''' query.
			''' </summary>
			Public ReadOnly Property ExecutarTodoDia_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ExecutarTodoDia_cca", Parameters.ExecutarTodoDia_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter itself puts no bound on the value; it only pairs this column with
			''' Operand.Equal and the Parameters entry.
			''' </summary>
			Public ReadOnly Property ValorMinimoBoleto_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorMinimoBoleto_cca", Parameters.ValorMinimoBoleto_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' When two different column getters are read, each registers only its own column;
			''' reading QtdeMesesVencBoleto_cca never touches the QtdeMesesGeracaoBoleto_cca entry
			''' below.
			''' </summary>
			Public ReadOnly Property QtdeMesesVencBoleto_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeMesesVencBoleto_cca", Parameters.QtdeMesesVencBoleto_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeMesesGeracaoBoleto_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeMesesGeracaoBoleto_cca", Parameters.QtdeMesesGeracaoBoleto_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This getter keeps no state between calls, so there is nothing to cache or reset.
			''' Each read produces an independent WhereParameter object.
			''' </summary>
			Public ReadOnly Property GerarBoletosAgrupados_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("GerarBoletosAgrupados_cca", Parameters.GerarBoletosAgrupados_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AgruparBoletosContratosDiferentes_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AgruparBoletosContratosDiferentes_cca", Parameters.AgruparBoletosContratosDiferentes_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DesconsiderarLinksDasVendas_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DesconsiderarLinksDasVendas_cca", Parameters.DesconsiderarLinksDasVendas_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarBoletosPorEmail_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EnviarBoletosPorEmail_cca", Parameters.EnviarBoletosPorEmail_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column name is long but still used verbatim in the literal; a typo here would go
			''' unnoticed by the compiler, because only the Parameters member is checked.
			''' </summary>
			Public ReadOnly Property ImprimirPersonDoProdNaMsgBoleto_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ImprimirPersonDoProdNaMsgBoleto_cca", Parameters.ImprimirPersonDoProdNaMsgBoleto_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BoletoComReciboSacadoDetalhado_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BoletoComReciboSacadoDetalhado_cca", Parameters.BoletoComReciboSacadoDetalhado_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BoletoComReciboSacadoDetalhadoShop_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BoletoComReciboSacadoDetalhadoShop_cca", Parameters.BoletoComReciboSacadoDetalhadoShop_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This getter has the same structure as the numeric and flag columns. The same Equal
			''' operand is used whatever type the column holds.
			''' </summary>
			Public ReadOnly Property EmailRemetente_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmailRemetente_cca", Parameters.EmailRemetente_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoGerarBoletosDadosIncomp_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NaoGerarBoletosDadosIncomp_cca", Parameters.NaoGerarBoletosDadosIncomp_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Since every read appends, evaluating this property inside a loop or a debugger watch
			''' also registers a condition each time it is evaluated.
			''' </summary>
			Public ReadOnly Property AcrescentarResiduo_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AcrescentarResiduo_cca", Parameters.AcrescentarResiduo_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCalculoIgualProrrogacao_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCalculoIgualProrrogacao_cca", Parameters.DataCalculoIgualProrrogacao_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The registration target is resolved freshly on every read through _clause._entity.
			''' The condition therefore goes to whichever Query that entity exposes at that moment.
			''' </summary>
			Public ReadOnly Property SomenteParcCorrecaoProRata_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("SomenteParcCorrecaoProRata_cca", Parameters.SomenteParcCorrecaoProRata_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoIncluirParcStatusEmBanco_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NaoIncluirParcStatusEmBanco_cca", Parameters.NaoIncluirParcStatusEmBanco_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' As with every sibling getter, the return value is the only handle the caller gets on
			''' the registered condition.
			''' </summary>
			Public ReadOnly Property ExcluirBoletosExpirados_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ExcluirBoletosExpirados_cca", Parameters.ExcluirBoletosExpirados_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarFiltrosGeracaoCarne_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UtilizarFiltrosGeracaoCarne_cca", Parameters.UtilizarFiltrosGeracaoCarne_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' QtdeMesesGeracaoBoletoFiltro_cca is a separate column from
			''' QtdeMesesGeracaoBoleto_cca above, with its own literal and Parameters member.
			''' Reading one never registers the other.
			''' </summary>
			Public ReadOnly Property QtdeMesesGeracaoBoletoFiltro_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeMesesGeracaoBoletoFiltro_cca", Parameters.QtdeMesesGeracaoBoletoFiltro_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoInserirVendasComParcAtrasoFiltro_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NaoInserirVendasComParcAtrasoFiltro_cca", Parameters.NaoInserirVendasComParcAtrasoFiltro_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter builds, registers and returns in a fixed order. If construction throws,
			''' nothing reaches the query.
			''' </summary>
			Public ReadOnly Property DiasCarenciaParcEmAtrasoFiltro_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DiasCarenciaParcEmAtrasoFiltro_cca", Parameters.DiasCarenciaParcEmAtrasoFiltro_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoBuscarParcAposViradaFiltro_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NaoBuscarParcAposViradaFiltro_cca", Parameters.NaoBuscarParcAposViradaFiltro_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Date columns follow the identical pattern. The comparison is set only by
			''' Operand.Equal here.
			''' </summary>
			Public ReadOnly Property DataCad_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_cca", Parameters.DataCad_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_cca", Parameters.UsrCad_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read appends another equality condition on AtInat_cca, just as for the other
			''' columns.
			''' </summary>
			Public ReadOnly Property AtInat_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AtInat_cca", Parameters.AtInat_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarPadraoCobrancaDaObra_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UtilizarPadraoCobrancaDaObra_cca", Parameters.UtilizarPadraoCobrancaDaObra_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarPadraoCobrancaAvulsoDaObra_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UtilizarPadraoCobrancaAvulsoDaObra_cca", Parameters.UtilizarPadraoCobrancaAvulsoDaObra_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The parameter is registered under the owning entity's QuerySource, just as in every
			''' other getter.
			''' </summary>
			Public ReadOnly Property ExecutarRecorrente_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ExecutarRecorrente_cca", Parameters.ExecutarRecorrente_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasVendasCriadas_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeDiasVendasCriadas_cca", Parameters.QtdeDiasVendasCriadas_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Unlike its neighbours, this column has no _cca suffix. The literal, the Parameters
			''' member and the property all use the bare spelling NaoUtilizaRegistroOnline, so keep
			''' all three in step if any of them is renamed.
			''' </summary>
			Public ReadOnly Property NaoUtilizaRegistroOnline() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NaoUtilizaRegistroOnline", Parameters.NaoUtilizaRegistroOnline, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Antecipado_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Antecipado_cca", Parameters.Antecipado_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter is read-only: there is no setter, and the only way to affect the query
			''' through it is by reading it.
			''' </summary>
			Public ReadOnly Property ValidarTermo_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValidarTermo_cca", Parameters.ValidarTermo_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last where-getter in the region, and it follows the same
			''' build-register-return sequence as all the others.
			''' </summary>
			Public ReadOnly Property SoAgrupaVendaVinc_cca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("SoAgrupaVendaVinc_cca", Parameters.SoAgrupaVendaVinc_cca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class
#End Region

	End Class
#End Region

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' Only the entity is stored here. The tear-off and every cached _W field remain Nothing
		''' until their properties are first read.
		''' </summary>
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Creates at most one TearOffAggregateParameter per clause instance, on first access. It
		''' passes this clause rather than the entity, and every later read returns that same
		''' instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The Nothing test is what makes creation lazy. After the first assignment this
				' branch is skipped, because the getter never clears _tearOff.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' This backing field for TearOff is assigned only inside the TearOff getter.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
		''' <summary>
		''' Each _W field caches the AggregateParameter for one column once its property is read.
		''' Nothing means that column has not been requested yet on this clause.
		''' </summary>
		Private _Num_cca_W As AggregateParameter = Nothing
		Private _Descr_cca_W As AggregateParameter = Nothing
		Private _GerarParcelasDeVendas_cca_W As AggregateParameter = Nothing
		Private _GerarParcelasDeTransFin_cca_W As AggregateParameter = Nothing
		Private _ExecutarTodoDia_cca_W As AggregateParameter = Nothing
		Private _ValorMinimoBoleto_cca_W As AggregateParameter = Nothing
		Private _QtdeMesesVencBoleto_cca_W As AggregateParameter = Nothing
		Private _QtdeMesesGeracaoBoleto_cca_W As AggregateParameter = Nothing
		Private _GerarBoletosAgrupados_cca_W As AggregateParameter = Nothing
		Private _AgruparBoletosContratosDiferentes_cca_W As AggregateParameter = Nothing
		Private _DesconsiderarLinksDasVendas_cca_W As AggregateParameter = Nothing
		Private _EnviarBoletosPorEmail_cca_W As AggregateParameter = Nothing
		Private _ImprimirPersonDoProdNaMsgBoleto_cca_W As AggregateParameter = Nothing
		Private _BoletoComReciboSacadoDetalhado_cca_W As AggregateParameter = Nothing
		Private _BoletoComReciboSacadoDetalhadoShop_cca_W As AggregateParameter = Nothing
		Private _EmailRemetente_cca_W As AggregateParameter = Nothing
		Private _NaoGerarBoletosDadosIncomp_cca_W As AggregateParameter = Nothing
		Private _AcrescentarResiduo_cca_W As AggregateParameter = Nothing
		Private _DataCalculoIgualProrrogacao_cca_W As AggregateParameter = Nothing
		Private _SomenteParcCorrecaoProRata_cca_W As AggregateParameter = Nothing
		Private _NaoIncluirParcStatusEmBanco_cca_W As AggregateParameter = Nothing
		Private _ExcluirBoletosExpirados_cca_W As AggregateParameter = Nothing
		Private _UtilizarFiltrosGeracaoCarne_cca_W As AggregateParameter = Nothing
		Private _QtdeMesesGeracaoBoletoFiltro_cca_W As AggregateParameter = Nothing
		Private _NaoInserirVendasComParcAtrasoFiltro_cca_W As AggregateParameter = Nothing
		Private _DiasCarenciaParcEmAtrasoFiltro_cca_W As AggregateParameter = Nothing
		Private _NaoBuscarParcAposViradaFiltro_cca_W As AggregateParameter = Nothing
		Private _DataCad_cca_W As AggregateParameter = Nothing
		Private _UsrCad_cca_W As AggregateParameter = Nothing
		Private _AtInat_cca_W As AggregateParameter = Nothing
		Private _UtilizarPadraoCobrancaDaObra_cca_W As AggregateParameter = Nothing
		Private _UtilizarPadraoCobrancaAvulsoDaObra_cca_W As AggregateParameter = Nothing
		Private _ExecutarRecorrente_cca_W As AggregateParameter = Nothing
		Private _QtdeDiasVendasCriadas_cca_W As AggregateParameter = Nothing
		Private _NaoUtilizaRegistroOnline_W As AggregateParameter = Nothing
		Private _Antecipado_cca_W As AggregateParameter = Nothing
		Private _ValidarTermo_cca_W As AggregateParameter = Nothing
		Private _SoAgrupaVendaVinc_cca_W As AggregateParameter = Nothing

		''' <summary>
		''' Worked trace: the first read of Num_cca finds _Num_cca_W Nothing, so it reads TearOff
		''' (creating the tear-off if this is the clause's first aggregate access), stores
		''' TearOff.Num_cca and returns it. A second read skips TearOff and returns the stored
		''' object, so both reads give the same AggregateParameter.
		''' </summary>
		Public ReadOnly Property Num_cca() As AggregateParameter
			Get
				' The cache is filled only when the field is Nothing. If TearOff.Num_cca itself
				' returned Nothing, the tear-off would be asked again on the next read.
				If _Num_cca_W Is Nothing Then
					_Num_cca_W = TearOff.Num_cca
				End If
				Return _Num_cca_W
			End Get
		End Property

		Public ReadOnly Property Descr_cca() As AggregateParameter
			Get
				If _Descr_cca_W Is Nothing Then
					_Descr_cca_W = TearOff.Descr_cca
				End If
				Return _Descr_cca_W
			End Get
		End Property

		''' <summary>
		''' Unlike the where-getters above, repeated reads here register nothing new and create
		''' nothing new after the first read.
		''' </summary>
		Public ReadOnly Property GerarParcelasDeVendas_cca() As AggregateParameter
			Get
				If _GerarParcelasDeVendas_cca_W Is Nothing Then
					_GerarParcelasDeVendas_cca_W = TearOff.GerarParcelasDeVendas_cca
				End If
				Return _GerarParcelasDeVendas_cca_W
			End Get
		End Property

		Public ReadOnly Property GerarParcelasDeTransFin_cca() As AggregateParameter
			Get
				If _GerarParcelasDeTransFin_cca_W Is Nothing Then
					_GerarParcelasDeTransFin_cca_W = TearOff.GerarParcelasDeTransFin_cca
				End If
				Return _GerarParcelasDeTransFin_cca_W
			End Get
		End Property

		Public ReadOnly Property ExecutarTodoDia_cca() As AggregateParameter
			Get
				If _ExecutarTodoDia_cca_W Is Nothing Then
					_ExecutarTodoDia_cca_W = TearOff.ExecutarTodoDia_cca
				End If
				Return _ExecutarTodoDia_cca_W
			End Get
		End Property

		''' <summary>
		''' For each column, the tear-off is consulted at most once per clause instance, provided it
		''' returns a non-Nothing value.
		''' </summary>
		Public ReadOnly Property ValorMinimoBoleto_cca() As AggregateParameter
			Get
				If _ValorMinimoBoleto_cca_W Is Nothing Then
					_ValorMinimoBoleto_cca_W = TearOff.ValorMinimoBoleto_cca
				End If
				Return _ValorMinimoBoleto_cca_W
			End Get
		End Property

		Public ReadOnly Property QtdeMesesVencBoleto_cca() As AggregateParameter
			Get
				If _QtdeMesesVencBoleto_cca_W Is Nothing Then
					_QtdeMesesVencBoleto_cca_W = TearOff.QtdeMesesVencBoleto_cca
				End If
				Return _QtdeMesesVencBoleto_cca_W
			End Get
		End Property

		Public ReadOnly Property QtdeMesesGeracaoBoleto_cca() As AggregateParameter
			Get
				If _QtdeMesesGeracaoBoleto_cca_W Is Nothing Then
					_QtdeMesesGeracaoBoleto_cca_W = TearOff.QtdeMesesGeracaoBoleto_cca
				End If
				Return _QtdeMesesGeracaoBoleto_cca_W
			End Get
		End Property

		''' <summary>
		''' Each column's cache is independent: reading GerarBoletosAgrupados_cca fills only its own
		''' field. _AgruparBoletosContratosDiferentes_cca_W, for example, stays Nothing until its
		''' own property is read.
		''' </summary>
		Public ReadOnly Property GerarBoletosAgrupados_cca() As AggregateParameter
			Get
				If _GerarBoletosAgrupados_cca_W Is Nothing Then
					_GerarBoletosAgrupados_cca_W = TearOff.GerarBoletosAgrupados_cca
				End If
				Return _GerarBoletosAgrupados_cca_W
			End Get
		End Property

		Public ReadOnly Property AgruparBoletosContratosDiferentes_cca() As AggregateParameter
			Get
				If _AgruparBoletosContratosDiferentes_cca_W Is Nothing Then
					_AgruparBoletosContratosDiferentes_cca_W = TearOff.AgruparBoletosContratosDiferentes_cca
				End If
				Return _AgruparBoletosContratosDiferentes_cca_W
			End Get
		End Property

		Public ReadOnly Property DesconsiderarLinksDasVendas_cca() As AggregateParameter
			Get
				If _DesconsiderarLinksDasVendas_cca_W Is Nothing Then
					_DesconsiderarLinksDasVendas_cca_W = TearOff.DesconsiderarLinksDasVendas_cca
				End If
				Return _DesconsiderarLinksDasVendas_cca_W
			End Get
		End Property

		''' <summary>
		''' This property follows the same fetch-once pattern as Num_cca. The cached field is never
		''' reset, so the parameter stays fixed for the clause's lifetime.
		''' </summary>
		Public ReadOnly Property EnviarBoletosPorEmail_cca() As AggregateParameter
			Get
				If _EnviarBoletosPorEmail_cca_W Is Nothing Then
					_EnviarBoletosPorEmail_cca_W = TearOff.EnviarBoletosPorEmail_cca
				End If
				Return _EnviarBoletosPorEmail_cca_W
			End Get
		End Property

		''' <summary>
		''' This is the BusinessEntity the aggregate clause was constructed for, set only by New.
		''' </summary>
		Private _entity As BusinessEntity

	End Class

#End Region

End Class
