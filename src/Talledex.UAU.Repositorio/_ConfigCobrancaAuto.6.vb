' Collects one aggregate parameter per column for a SQL Server entity's query, keeping each column
' to a single entry per query build. On the first read, an AggregateClause property calls the
' TearOff getter of the same name. That getter, like those in TearOffAggregateParameter, builds an
' AggregateParameter from a column-name string and the matching Parameters member and adds it to
' _entity.Query. The property then stores the result in its _W backing field. Those fields and the
' query's aggregate list are the shared state, and AggregateClauseReset must clear both before a
' clause's properties are read for a new query.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions


Partial Public MustInherit Class _ConfigCobrancaAuto
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

#Region "AggregateParameter TearOff's"

#Region "ImprimirPersonDoProdNaMsgBoleto_cca"
		''' <summary>
		''' Each property here hands out one AggregateParameter per column and keeps it in a
		''' backing field ending in _W. The TearOff getter it calls adds a new parameter to the
		''' query on every read. The field is what keeps a column from being added to the
		''' aggregate list more than once per query build.
		''' </summary>
		Public ReadOnly Property ImprimirPersonDoProdNaMsgBoleto_cca() As AggregateParameter
			Get
				' Nothing means "not yet created". AggregateClauseReset sets every field back
				' to Nothing, so the next read creates and registers a fresh parameter.
				If _ImprimirPersonDoProdNaMsgBoleto_cca_W Is Nothing Then
					' Reading TearOff has a side effect: the new parameter is added to the
					' entity's query before it is stored here.
					_ImprimirPersonDoProdNaMsgBoleto_cca_W = TearOff.ImprimirPersonDoProdNaMsgBoleto_cca
				End If
				' Every later read of this property returns this same object until
				' AggregateClauseReset runs, so any change a caller makes to it is visible to
				' every other reader of the property.
				Return _ImprimirPersonDoProdNaMsgBoleto_cca_W
			End Get
		End Property
#End Region

#Region "BoletoComReciboSacadoDetalhado_cca"
		''' <summary>
		''' Worked case, read twice in one build: the first read finds the field Nothing, calls
		''' TearOff and stores the result, so one parameter named BoletoComReciboSacadoDetalhado_cca
		''' is registered. The second read returns the stored object and registers nothing, leaving
		''' one entry for this column.
		''' </summary>
		Public ReadOnly Property BoletoComReciboSacadoDetalhado_cca() As AggregateParameter
			Get
				If _BoletoComReciboSacadoDetalhado_cca_W Is Nothing Then
					' If the TearOff read throws, for example because the entity's Query is
					' Nothing, the assignment never runs and the field stays Nothing. The next
					' read then tries again instead of returning a half-built value.
					_BoletoComReciboSacadoDetalhado_cca_W = TearOff.BoletoComReciboSacadoDetalhado_cca
				End If
				Return _BoletoComReciboSacadoDetalhado_cca_W
			End Get
		End Property
#End Region

#Region "BoletoComReciboSacadoDetalhadoShop_cca"
		''' <summary>
		''' This name differs from BoletoComReciboSacadoDetalhado_cca only by the Shop suffix. Each
		''' has its own backing field and TearOff member, so reading both registers two separate
		''' parameters, one per column.
		''' </summary>
		Public ReadOnly Property BoletoComReciboSacadoDetalhadoShop_cca() As AggregateParameter
			Get
				If _BoletoComReciboSacadoDetalhadoShop_cca_W Is Nothing Then
					_BoletoComReciboSacadoDetalhadoShop_cca_W = TearOff.BoletoComReciboSacadoDetalhadoShop_cca
				End If
				Return _BoletoComReciboSacadoDetalhadoShop_cca_W
			End Get
		End Property
#End Region

#Region "EmailRemetente_cca"
		''' <summary>
		''' The cache lives on this AggregateClause instance, not on one query run. Reading
		''' EmailRemetente_cca in two successive builds with no reset in between hands back the
		''' first build's parameter and registers nothing the second time.
		''' </summary>
		Public ReadOnly Property EmailRemetente_cca() As AggregateParameter
			Get
				If _EmailRemetente_cca_W Is Nothing Then
					_EmailRemetente_cca_W = TearOff.EmailRemetente_cca
				End If
				Return _EmailRemetente_cca_W
			End Get
		End Property
#End Region

#Region "NaoGerarBoletosDadosIncomp_cca"
		''' <summary>
		''' Columns are registered in the order their properties are first read, not in declaration
		''' order. For example, reading NaoGerarBoletosDadosIncomp_cca, then EmailRemetente_cca,
		''' then NaoGerarBoletosDadosIncomp_cca again makes two registrations, with
		''' NaoGerarBoletosDadosIncomp_cca first.
		''' </summary>
		Public ReadOnly Property NaoGerarBoletosDadosIncomp_cca() As AggregateParameter
			Get
				If _NaoGerarBoletosDadosIncomp_cca_W Is Nothing Then
					_NaoGerarBoletosDadosIncomp_cca_W = TearOff.NaoGerarBoletosDadosIncomp_cca
				End If
				Return _NaoGerarBoletosDadosIncomp_cca_W
			End Get
		End Property
#End Region

#Region "AcrescentarResiduo_cca"
		''' <summary>
		''' Properties are independent: reading AcrescentarResiduo_cca fills only its own field and
		''' leaves every other field as it was, so only columns that are actually read reach the
		''' aggregate list.
		''' </summary>
		Public ReadOnly Property AcrescentarResiduo_cca() As AggregateParameter
			Get
				If _AcrescentarResiduo_cca_W Is Nothing Then
					_AcrescentarResiduo_cca_W = TearOff.AcrescentarResiduo_cca
				End If
				Return _AcrescentarResiduo_cca_W
			End Get
		End Property
#End Region

#Region "DataCalculoIgualProrrogacao_cca"
		''' <summary>
		''' Being ReadOnly, the property gives callers no way to put a parameter of their own into
		''' the cache; this getter fills the field from TearOff alone.
		''' </summary>
		Public ReadOnly Property DataCalculoIgualProrrogacao_cca() As AggregateParameter
			Get
				If _DataCalculoIgualProrrogacao_cca_W Is Nothing Then
					_DataCalculoIgualProrrogacao_cca_W = TearOff.DataCalculoIgualProrrogacao_cca
				End If
				Return _DataCalculoIgualProrrogacao_cca_W
			End Get
		End Property
#End Region

#Region "SomenteParcCorrecaoProRata_cca"
		Public ReadOnly Property SomenteParcCorrecaoProRata_cca() As AggregateParameter
			Get
				If _SomenteParcCorrecaoProRata_cca_W Is Nothing Then
					_SomenteParcCorrecaoProRata_cca_W = TearOff.SomenteParcCorrecaoProRata_cca
				End If
				Return _SomenteParcCorrecaoProRata_cca_W
			End Get
		End Property
#End Region

#Region "NaoIncluirParcStatusEmBanco_cca"
		''' <summary>
		''' Two reads of this property compared with Is give True, because both return the stored
		''' field. Two reads of TearOff.NaoIncluirParcStatusEmBanco_cca itself give two different
		''' objects.
		''' </summary>
		Public ReadOnly Property NaoIncluirParcStatusEmBanco_cca() As AggregateParameter
			Get
				If _NaoIncluirParcStatusEmBanco_cca_W Is Nothing Then
					_NaoIncluirParcStatusEmBanco_cca_W = TearOff.NaoIncluirParcStatusEmBanco_cca
				End If
				Return _NaoIncluirParcStatusEmBanco_cca_W
			End Get
		End Property
#End Region

#Region "ExcluirBoletosExpirados_cca"
		Public ReadOnly Property ExcluirBoletosExpirados_cca() As AggregateParameter
			Get
				If _ExcluirBoletosExpirados_cca_W Is Nothing Then
					_ExcluirBoletosExpirados_cca_W = TearOff.ExcluirBoletosExpirados_cca
				End If
				Return _ExcluirBoletosExpirados_cca_W
			End Get
		End Property
#End Region

#Region "UtilizarFiltrosGeracaoCarne_cca"
		''' <summary>
		''' After AggregateClauseReset, the first read here builds a new object. A caller that kept
		''' the instance from before the reset holds a parameter whose registration was flushed, and
		''' comparing it with Is to the new read gives False.
		''' </summary>
		Public ReadOnly Property UtilizarFiltrosGeracaoCarne_cca() As AggregateParameter
			Get
				If _UtilizarFiltrosGeracaoCarne_cca_W Is Nothing Then
					_UtilizarFiltrosGeracaoCarne_cca_W = TearOff.UtilizarFiltrosGeracaoCarne_cca
				End If
				Return _UtilizarFiltrosGeracaoCarne_cca_W
			End Get
		End Property
#End Region

#Region "QtdeMesesGeracaoBoletoFiltro_cca"
		''' <summary>
		''' Each property here pairs with the TearOffAggregateParameter getter of the same name.
		''' Adding a column means adding this kind of property, its _W field, its line in
		''' AggregateClauseReset and the TearOff getter, all spelled alike.
		''' </summary>
		Public ReadOnly Property QtdeMesesGeracaoBoletoFiltro_cca() As AggregateParameter
			Get
				If _QtdeMesesGeracaoBoletoFiltro_cca_W Is Nothing Then
					_QtdeMesesGeracaoBoletoFiltro_cca_W = TearOff.QtdeMesesGeracaoBoletoFiltro_cca
				End If
				Return _QtdeMesesGeracaoBoletoFiltro_cca_W
			End Get
		End Property
#End Region

#Region "NaoInserirVendasComParcAtrasoFiltro_cca"
		Public ReadOnly Property NaoInserirVendasComParcAtrasoFiltro_cca() As AggregateParameter
			Get
				If _NaoInserirVendasComParcAtrasoFiltro_cca_W Is Nothing Then
					_NaoInserirVendasComParcAtrasoFiltro_cca_W = TearOff.NaoInserirVendasComParcAtrasoFiltro_cca
				End If
				Return _NaoInserirVendasComParcAtrasoFiltro_cca_W
			End Get
		End Property
#End Region

#Region "DiasCarenciaParcEmAtrasoFiltro_cca"
		Public ReadOnly Property DiasCarenciaParcEmAtrasoFiltro_cca() As AggregateParameter
			Get
				If _DiasCarenciaParcEmAtrasoFiltro_cca_W Is Nothing Then
					_DiasCarenciaParcEmAtrasoFiltro_cca_W = TearOff.DiasCarenciaParcEmAtrasoFiltro_cca
				End If
				Return _DiasCarenciaParcEmAtrasoFiltro_cca_W
			End Get
		End Property
#End Region

#Region "NaoBuscarParcAposViradaFiltro_cca"
		Public ReadOnly Property NaoBuscarParcAposViradaFiltro_cca() As AggregateParameter
			Get
				If _NaoBuscarParcAposViradaFiltro_cca_W Is Nothing Then
					_NaoBuscarParcAposViradaFiltro_cca_W = TearOff.NaoBuscarParcAposViradaFiltro_cca
				End If
				Return _NaoBuscarParcAposViradaFiltro_cca_W
			End Get
		End Property
#End Region

#Region "DataCad_cca"
		''' <summary>
		''' The column-name string for DataCad_cca appears only in the TearOff getter. This property
		''' passes no name of its own; it relies on the member it reads from TearOff.
		''' </summary>
		Public ReadOnly Property DataCad_cca() As AggregateParameter
			Get
				If _DataCad_cca_W Is Nothing Then
					_DataCad_cca_W = TearOff.DataCad_cca
				End If
				Return _DataCad_cca_W
			End Get
		End Property
#End Region

#Region "UsrCad_cca"
		Public ReadOnly Property UsrCad_cca() As AggregateParameter
			Get
				If _UsrCad_cca_W Is Nothing Then
					_UsrCad_cca_W = TearOff.UsrCad_cca
				End If
				Return _UsrCad_cca_W
			End Get
		End Property
#End Region

#Region "AtInat_cca"
		Public ReadOnly Property AtInat_cca() As AggregateParameter
			Get
				If _AtInat_cca_W Is Nothing Then
					_AtInat_cca_W = TearOff.AtInat_cca
				End If
				Return _AtInat_cca_W
			End Get
		End Property
#End Region

#Region "UtilizarPadraoCobrancaDaObra_cca"
		Public ReadOnly Property UtilizarPadraoCobrancaDaObra_cca() As AggregateParameter
			Get
				If _UtilizarPadraoCobrancaDaObra_cca_W Is Nothing Then
					_UtilizarPadraoCobrancaDaObra_cca_W = TearOff.UtilizarPadraoCobrancaDaObra_cca
				End If
				Return _UtilizarPadraoCobrancaDaObra_cca_W
			End Get
		End Property
#End Region

#Region "UtilizarPadraoCobrancaAvulsoDaObra_cca"
		''' <summary>
		''' This name and UtilizarPadraoCobrancaDaObra_cca differ by one word. Each property must
		''' read the TearOff member of its own name, or one column's field would end up holding the
		''' other column's parameter.
		''' </summary>
		Public ReadOnly Property UtilizarPadraoCobrancaAvulsoDaObra_cca() As AggregateParameter
			Get
				If _UtilizarPadraoCobrancaAvulsoDaObra_cca_W Is Nothing Then
					_UtilizarPadraoCobrancaAvulsoDaObra_cca_W = TearOff.UtilizarPadraoCobrancaAvulsoDaObra_cca
				End If
				Return _UtilizarPadraoCobrancaAvulsoDaObra_cca_W
			End Get
		End Property
#End Region

#Region "ExecutarRecorrente_cca"
		Public ReadOnly Property ExecutarRecorrente_cca() As AggregateParameter
			Get
				If _ExecutarRecorrente_cca_W Is Nothing Then
					_ExecutarRecorrente_cca_W = TearOff.ExecutarRecorrente_cca
				End If
				Return _ExecutarRecorrente_cca_W
			End Get
		End Property
#End Region

#Region "QtdeDiasVendasCriadas_cca"
		Public ReadOnly Property QtdeDiasVendasCriadas_cca() As AggregateParameter
			Get
				If _QtdeDiasVendasCriadas_cca_W Is Nothing Then
					_QtdeDiasVendasCriadas_cca_W = TearOff.QtdeDiasVendasCriadas_cca
				End If
				Return _QtdeDiasVendasCriadas_cca_W
			End Get
		End Property
#End Region

#Region "NaoUtilizaRegistroOnline"
		''' <summary>
		''' This column name has no _cca suffix, unlike the rest. Its backing field, its TearOff
		''' member and the name string all use it exactly as spelled here.
		''' </summary>
		Public ReadOnly Property NaoUtilizaRegistroOnline() As AggregateParameter
			Get
				If _NaoUtilizaRegistroOnline_W Is Nothing Then
					_NaoUtilizaRegistroOnline_W = TearOff.NaoUtilizaRegistroOnline
				End If
				Return _NaoUtilizaRegistroOnline_W
			End Get
		End Property
#End Region

#Region "Antecipado_cca"
		Public ReadOnly Property Antecipado_cca() As AggregateParameter
			Get
				If _Antecipado_cca_W Is Nothing Then
					_Antecipado_cca_W = TearOff.Antecipado_cca
				End If
				Return _Antecipado_cca_W
			End Get
		End Property
#End Region

#Region "ValidarTermo_cca"
		Public ReadOnly Property ValidarTermo_cca() As AggregateParameter
			Get
				If _ValidarTermo_cca_W Is Nothing Then
					_ValidarTermo_cca_W = TearOff.ValidarTermo_cca
				End If
				Return _ValidarTermo_cca_W
			End Get
		End Property
#End Region

#Region "SoAgrupaVendaVinc_cca"
		''' <summary>
		''' This field is also the last one AggregateClauseReset clears, just before the flush.
		''' </summary>
		Public ReadOnly Property SoAgrupaVendaVinc_cca() As AggregateParameter
			Get
				If _SoAgrupaVendaVinc_cca_W Is Nothing Then
					_SoAgrupaVendaVinc_cca_W = TearOff.SoAgrupaVendaVinc_cca
				End If
				Return _SoAgrupaVendaVinc_cca_W
			End Get
		End Property
#End Region

#End Region

	''' <summary>
	''' Clears every cached parameter and the query's aggregate list together, and both halves
	''' are needed. Clearing only the fields would let the next read add a second parameter for
	''' a column whose old one is still in the query. Flushing only the query would leave the
	''' fields returning parameters that were already flushed.
	''' </summary>
	Public Sub AggregateClauseReset()

	' Every _W backing field of this class belongs in this list. A new column's field must be
	' added here; one left out survives the reset and keeps returning a flushed parameter.
	_Num_cca_W = Nothing
	' The assignments follow the TearOffAggregateParameter getters one for one and in the same
	' order, from Num_cca to SoAgrupaVendaVinc_cca, so the two lists can be compared side by side
	' when a column is added or removed.
	_Descr_cca_W = Nothing
	_GerarParcelasDeVendas_cca_W = Nothing
	_GerarParcelasDeTransFin_cca_W = Nothing
	_ExecutarTodoDia_cca_W = Nothing
	_ValorMinimoBoleto_cca_W = Nothing
	_QtdeMesesVencBoleto_cca_W = Nothing
	_QtdeMesesGeracaoBoleto_cca_W = Nothing
	_GerarBoletosAgrupados_cca_W = Nothing
	_AgruparBoletosContratosDiferentes_cca_W = Nothing
	_DesconsiderarLinksDasVendas_cca_W = Nothing
	_EnviarBoletosPorEmail_cca_W = Nothing
	_ImprimirPersonDoProdNaMsgBoleto_cca_W = Nothing
	_BoletoComReciboSacadoDetalhado_cca_W = Nothing
	_BoletoComReciboSacadoDetalhadoShop_cca_W = Nothing
	_EmailRemetente_cca_W = Nothing
	_NaoGerarBoletosDadosIncomp_cca_W = Nothing
	_AcrescentarResiduo_cca_W = Nothing
	_DataCalculoIgualProrrogacao_cca_W = Nothing
	_SomenteParcCorrecaoProRata_cca_W = Nothing
	_NaoIncluirParcStatusEmBanco_cca_W = Nothing
	_ExcluirBoletosExpirados_cca_W = Nothing
	_UtilizarFiltrosGeracaoCarne_cca_W = Nothing
	_QtdeMesesGeracaoBoletoFiltro_cca_W = Nothing
	_NaoInserirVendasComParcAtrasoFiltro_cca_W = Nothing
	_DiasCarenciaParcEmAtrasoFiltro_cca_W = Nothing
	_NaoBuscarParcAposViradaFiltro_cca_W = Nothing
	_DataCad_cca_W = Nothing
	_UsrCad_cca_W = Nothing
	_AtInat_cca_W = Nothing
	_UtilizarPadraoCobrancaDaObra_cca_W = Nothing
	_UtilizarPadraoCobrancaAvulsoDaObra_cca_W = Nothing
	_ExecutarRecorrente_cca_W = Nothing
	_QtdeDiasVendasCriadas_cca_W = Nothing
	' This is the only field in the list without _cca before _W, so searching for _cca_W to check
	' the list misses it; it still needs clearing like the rest.
	_NaoUtilizaRegistroOnline_W = Nothing
	_Antecipado_cca_W = Nothing
	_ValidarTermo_cca_W = Nothing
	' The list holds 38 assignments, matching the 38 getters in TearOffAggregateParameter. If
	' those counts differ, a field has been left out of the reset or a getter has no field.
	_SoAgrupaVendaVinc_cca_W = Nothing

		' Runs after the fields are cleared. This is the same entity Query that every TearOff
		' getter adds its parameter to.
		Me._entity.Query.FlushAggregateParameters()

	End Sub


#Region "AggregateParameter TearOff's (Aggregate Clauses)"
	''' <summary>
	''' Hidden from COM interop callers even when the assembly itself is COM-visible.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffAggregateParameter

		''' <summary>
		''' The clause supplies the entity whose Query each getter below adds to. A Nothing
		''' clause is not rejected here; it fails on the first property read.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			' The clause is stored rather than its Query, so every getter reaches the query
			' through _clause._entity.Query when it is read. Nothing about the entity is captured
			' when the tear-off is constructed.
			Me._clause = clause
		End Sub

#Region "Num_cca"
		''' <summary>
		''' Unlike the AggregateClause properties, these getters build a new AggregateParameter
		''' on every read and add it to the query. Reading one twice adds the column twice. Go
		''' through the matching AggregateClause property to get the cached instance. Evaluating
		''' one of these properties in a debugger watch also adds a parameter.
		''' </summary>
		Public ReadOnly Property Num_cca() As AggregateParameter
			Get
				' The first argument is the column name as a string and must stay in step with
				' the Parameters member passed beside it. Every getter below pairs them the
				' same way, so renaming a column means changing both.
				Dim where As AggregateParameter = New AggregateParameter("Num_cca", Parameters.Num_cca)
				' The parameter is added before the caller receives it. A caller that ignores
				' the returned object still leaves the column in the query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				' Nothing is cached at this level; reuse depends entirely on the
				' AggregateClause backing fields.
				Return where
			End Get
		End Property
#End Region

#Region "Descr_cca"
		Public ReadOnly Property Descr_cca() As AggregateParameter
			Get
				' The where variable is local to the getter, so afterwards this call's parameter
				' can be reached only through the returned reference and whatever the query keeps
				' of it.
				Dim where As AggregateParameter = New AggregateParameter("Descr_cca", Parameters.Descr_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "GerarParcelasDeVendas_cca"
		Public ReadOnly Property GerarParcelasDeVendas_cca() As AggregateParameter
			Get
				' The string is the property's own name. Renaming the property without changing
				' the string keeps registering the old column name under the new property.
				Dim where As AggregateParameter = New AggregateParameter("GerarParcelasDeVendas_cca", Parameters.GerarParcelasDeVendas_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "GerarParcelasDeTransFin_cca"
		Public ReadOnly Property GerarParcelasDeTransFin_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("GerarParcelasDeTransFin_cca", Parameters.GerarParcelasDeTransFin_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "ExecutarTodoDia_cca"
		Public ReadOnly Property ExecutarTodoDia_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ExecutarTodoDia_cca", Parameters.ExecutarTodoDia_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "ValorMinimoBoleto_cca"
		Public ReadOnly Property ValorMinimoBoleto_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorMinimoBoleto_cca", Parameters.ValorMinimoBoleto_cca)
				' If the entity or its Query is Nothing, this call throws after the parameter has
				' been constructed. The new object is then discarded, and the caller never
				' receives a parameter for ValorMinimoBoleto_cca.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "QtdeMesesVencBoleto_cca"
		Public ReadOnly Property QtdeMesesVencBoleto_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeMesesVencBoleto_cca", Parameters.QtdeMesesVencBoleto_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "QtdeMesesGeracaoBoleto_cca"
		Public ReadOnly Property QtdeMesesGeracaoBoleto_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeMesesGeracaoBoleto_cca", Parameters.QtdeMesesGeracaoBoleto_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "GerarBoletosAgrupados_cca"
		''' <summary>
		''' The getters share no state beyond _clause, so the order they are declared in has no
		''' effect. The order in which callers read them alone decides the order of the
		''' AddAggregateParameter calls.
		''' </summary>
		Public ReadOnly Property GerarBoletosAgrupados_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("GerarBoletosAgrupados_cca", Parameters.GerarBoletosAgrupados_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "AgruparBoletosContratosDiferentes_cca"
		Public ReadOnly Property AgruparBoletosContratosDiferentes_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AgruparBoletosContratosDiferentes_cca", Parameters.AgruparBoletosContratosDiferentes_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "DesconsiderarLinksDasVendas_cca"
		Public ReadOnly Property DesconsiderarLinksDasVendas_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DesconsiderarLinksDasVendas_cca", Parameters.DesconsiderarLinksDasVendas_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "EnviarBoletosPorEmail_cca"
		Public ReadOnly Property EnviarBoletosPorEmail_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EnviarBoletosPorEmail_cca", Parameters.EnviarBoletosPorEmail_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "ImprimirPersonDoProdNaMsgBoleto_cca"
		Public ReadOnly Property ImprimirPersonDoProdNaMsgBoleto_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ImprimirPersonDoProdNaMsgBoleto_cca", Parameters.ImprimirPersonDoProdNaMsgBoleto_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "BoletoComReciboSacadoDetalhado_cca"
		Public ReadOnly Property BoletoComReciboSacadoDetalhado_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("BoletoComReciboSacadoDetalhado_cca", Parameters.BoletoComReciboSacadoDetalhado_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "BoletoComReciboSacadoDetalhadoShop_cca"
		Public ReadOnly Property BoletoComReciboSacadoDetalhadoShop_cca() As AggregateParameter
			Get
				' The Shop suffix must appear in both the string and the Parameters member. A copy
				' of the getter above that missed it in both would register
				' BoletoComReciboSacadoDetalhado_cca a second time instead of this column.
				Dim where As AggregateParameter = New AggregateParameter("BoletoComReciboSacadoDetalhadoShop_cca", Parameters.BoletoComReciboSacadoDetalhadoShop_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "EmailRemetente_cca"
		Public ReadOnly Property EmailRemetente_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EmailRemetente_cca", Parameters.EmailRemetente_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "NaoGerarBoletosDadosIncomp_cca"
		Public ReadOnly Property NaoGerarBoletosDadosIncomp_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NaoGerarBoletosDadosIncomp_cca", Parameters.NaoGerarBoletosDadosIncomp_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "AcrescentarResiduo_cca"
		Public ReadOnly Property AcrescentarResiduo_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AcrescentarResiduo_cca", Parameters.AcrescentarResiduo_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "DataCalculoIgualProrrogacao_cca"
		Public ReadOnly Property DataCalculoIgualProrrogacao_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataCalculoIgualProrrogacao_cca", Parameters.DataCalculoIgualProrrogacao_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "SomenteParcCorrecaoProRata_cca"
		Public ReadOnly Property SomenteParcCorrecaoProRata_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("SomenteParcCorrecaoProRata_cca", Parameters.SomenteParcCorrecaoProRata_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "NaoIncluirParcStatusEmBanco_cca"
		Public ReadOnly Property NaoIncluirParcStatusEmBanco_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NaoIncluirParcStatusEmBanco_cca", Parameters.NaoIncluirParcStatusEmBanco_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "ExcluirBoletosExpirados_cca"
		Public ReadOnly Property ExcluirBoletosExpirados_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ExcluirBoletosExpirados_cca", Parameters.ExcluirBoletosExpirados_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "UtilizarFiltrosGeracaoCarne_cca"
		Public ReadOnly Property UtilizarFiltrosGeracaoCarne_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UtilizarFiltrosGeracaoCarne_cca", Parameters.UtilizarFiltrosGeracaoCarne_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "QtdeMesesGeracaoBoletoFiltro_cca"
		''' <summary>
		''' QtdeMesesGeracaoBoletoFiltro_cca and QtdeMesesGeracaoBoleto_cca differ only by the
		''' Filtro suffix. Each getter passes its own string and member, so both columns can sit in
		''' the same query as separate entries.
		''' </summary>
		Public ReadOnly Property QtdeMesesGeracaoBoletoFiltro_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeMesesGeracaoBoletoFiltro_cca", Parameters.QtdeMesesGeracaoBoletoFiltro_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "NaoInserirVendasComParcAtrasoFiltro_cca"
		Public ReadOnly Property NaoInserirVendasComParcAtrasoFiltro_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NaoInserirVendasComParcAtrasoFiltro_cca", Parameters.NaoInserirVendasComParcAtrasoFiltro_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "DiasCarenciaParcEmAtrasoFiltro_cca"
		Public ReadOnly Property DiasCarenciaParcEmAtrasoFiltro_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DiasCarenciaParcEmAtrasoFiltro_cca", Parameters.DiasCarenciaParcEmAtrasoFiltro_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "NaoBuscarParcAposViradaFiltro_cca"
		Public ReadOnly Property NaoBuscarParcAposViradaFiltro_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NaoBuscarParcAposViradaFiltro_cca", Parameters.NaoBuscarParcAposViradaFiltro_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "DataCad_cca"
		Public ReadOnly Property DataCad_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataCad_cca", Parameters.DataCad_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "UsrCad_cca"
		Public ReadOnly Property UsrCad_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsrCad_cca", Parameters.UsrCad_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "AtInat_cca"
		Public ReadOnly Property AtInat_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AtInat_cca", Parameters.AtInat_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "UtilizarPadraoCobrancaDaObra_cca"
		Public ReadOnly Property UtilizarPadraoCobrancaDaObra_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UtilizarPadraoCobrancaDaObra_cca", Parameters.UtilizarPadraoCobrancaDaObra_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "UtilizarPadraoCobrancaAvulsoDaObra_cca"
		Public ReadOnly Property UtilizarPadraoCobrancaAvulsoDaObra_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UtilizarPadraoCobrancaAvulsoDaObra_cca", Parameters.UtilizarPadraoCobrancaAvulsoDaObra_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "ExecutarRecorrente_cca"
		Public ReadOnly Property ExecutarRecorrente_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ExecutarRecorrente_cca", Parameters.ExecutarRecorrente_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "QtdeDiasVendasCriadas_cca"
		Public ReadOnly Property QtdeDiasVendasCriadas_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeDiasVendasCriadas_cca", Parameters.QtdeDiasVendasCriadas_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "NaoUtilizaRegistroOnline"
		Public ReadOnly Property NaoUtilizaRegistroOnline() As AggregateParameter
			Get
				' The name string has no _cca suffix and must match the
				' Parameters.NaoUtilizaRegistroOnline member beside it.
				Dim where As AggregateParameter = New AggregateParameter("NaoUtilizaRegistroOnline", Parameters.NaoUtilizaRegistroOnline)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "Antecipado_cca"
		Public ReadOnly Property Antecipado_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Antecipado_cca", Parameters.Antecipado_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "ValidarTermo_cca"
		Public ReadOnly Property ValidarTermo_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValidarTermo_cca", Parameters.ValidarTermo_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "SoAgrupaVendaVinc_cca"
		Public ReadOnly Property SoAgrupaVendaVinc_cca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("SoAgrupaVendaVinc_cca", Parameters.SoAgrupaVendaVinc_cca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The getter returns the local where rather than anything read back from the
				' query. That makes the object the AggregateClause property caches the same one
				' that was passed to AddAggregateParameter.
				Return where
			End Get
		End Property
#End Region


		''' <summary>
		''' Assigned only in the constructor. The getters reach the owning entity's Query
		''' through this field.
		''' </summary>
		Private _clause as AggregateClause
	End Class
#End Region

End Class

#End Region

End Class
