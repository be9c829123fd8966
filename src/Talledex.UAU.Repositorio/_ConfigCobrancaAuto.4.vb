' Builds column filters for the _ConfigCobrancaAuto entity and also holds per-column data field
' references for it. A caller reads a column property on WhereClause. On the first read, that
' property asks the shared TearOffWhereParameter for a new WhereParameter, which is registered
' with the entity's Query under its QuerySource and then cached. As a result, each column read
' through WhereClause adds one entry until WhereClauseReset clears every cache and flushes the
' query's where parameters. WhereClause must be built with a non-Nothing entity before any filter
' is read. MyFields is a separate holder of UAUADODB.Field values with plain get and set
' properties, and no code here links it to the filters.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ConfigCobrancaAuto
	Inherits SqlClientEntity

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

#Region "TearOff's class"

		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' The tear-off builds a new filter on every read. Keep a WhereClause reference so each
			''' getter can reach the entity's Query and QuerySource. The clause must not be Nothing,
			''' because every property here dereferences it.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				' No Nothing check runs here. A Nothing clause is stored as is and fails only on
				' the first getter read, when _clause._entity is dereferenced.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read makes a new WhereParameter and registers it with the query, so reading
			''' twice adds two "Num_cca" entries. Callers who want one filter per column use the
			''' cached WhereClause.Num_cca instead.
			''' </summary>
			Public ReadOnly Property Num_cca() As Talledex.UAU.DAL.WhereParameter
				Get
					' The parameter starts with the Equal operand and takes its value from
					' Parameters.Num_cca.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Num_cca", Parameters.Num_cca, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' Registration happens before the return. Just reading the property adds the
					' filter to the query, even if the caller discards the result.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' _clause._entity is Private in WhereClause but can be reached here because
					' TearOffWhereParameter is nested inside it. The returned reference is the
					' same object that was just passed to AddWhereParemeter, and it is the object
					' WhereClause.Num_cca caches.
					Return where
				End Get
			End Property

			''' <summary>
			''' Set once in the constructor and never changed, so a tear-off always feeds the same
			''' clause's entity.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' On the first read this goes through TearOff, which registers the parameter with the
		''' query. Later reads return the same instance and do not register it again, so the query
		''' holds one entry for this column. Every column property below follows the same pattern.
		''' </summary>
		Public ReadOnly Property Num_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Nothing is the only "not yet created" marker, and only WhereClauseReset sets it
				' back.
				If _Num_cca_W Is Nothing Then
					' Worked case: three reads of WhereClause.Num_cca take this branch once and
					' register one parameter. Three reads of TearOff.Num_cca would register three.
					_Num_cca_W = TearOff.Num_cca
				End If
				' After WhereClauseReset this field is Nothing again, so the next read builds and
				' registers a new parameter instead of returning the earlier one.
				Return _Num_cca_W
			End Get
		End Property

		''' <summary>
		''' This cache is what stops repeated reads from adding duplicate filters. It stays set
		''' until WhereClauseReset.
		''' </summary>
		Private _Num_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' Only columns that are actually read add a filter. A column whose property is never
		''' touched contributes nothing to the query.
		''' </summary>
		Public ReadOnly Property Descr_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Registration happens on the first read, so the order of entries in the query
				' follows the order of first reads across columns, not the order in which these
				' properties are declared.
				If _Descr_cca_W Is Nothing Then
					' Creation is delegated to TearOff.Descr_cca, so the value and operand of the
					' new filter are decided there, not in this getter.
					_Descr_cca_W = TearOff.Descr_cca
				End If
				Return _Descr_cca_W
			End Get
		End Property

		''' <summary>
		''' Explicit Nothing matches the default for a reference field and is the start state that
		''' the check in Descr_cca relies on.
		''' </summary>
		Private _Descr_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' Each property pairs with exactly one cache field that has the same name plus _W.
		''' Pointing a property at another column's field would hand back that column's filter.
		''' </summary>
		Public ReadOnly Property GerarParcelasDeVendas_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _GerarParcelasDeVendas_cca_W Is Nothing Then
					_GerarParcelasDeVendas_cca_W = TearOff.GerarParcelasDeVendas_cca
				End If
				Return _GerarParcelasDeVendas_cca_W
			End Get
		End Property

		''' <summary>
		''' Besides its getter, this field has one other writer, WhereClauseReset, which sets it
		''' back to Nothing.
		''' </summary>
		Private _GerarParcelasDeVendas_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property GerarParcelasDeTransFin_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _GerarParcelasDeTransFin_cca_W Is Nothing Then
					_GerarParcelasDeTransFin_cca_W = TearOff.GerarParcelasDeTransFin_cca
				End If
				Return _GerarParcelasDeTransFin_cca_W
			End Get
		End Property

		Private _GerarParcelasDeTransFin_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' Anything a caller does to the returned object is seen by later reads of this property,
		''' because they return the same object until a reset.
		''' </summary>
		Public ReadOnly Property ExecutarTodoDia_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ExecutarTodoDia_cca_W Is Nothing Then
					_ExecutarTodoDia_cca_W = TearOff.ExecutarTodoDia_cca
				End If
				Return _ExecutarTodoDia_cca_W
			End Get
		End Property

		Private _ExecutarTodoDia_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' All columns go through the one TearOff instance and its clause, so reading this and
		''' other columns adds one parameter per column to the same entity Query.
		''' </summary>
		Public ReadOnly Property ValorMinimoBoleto_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValorMinimoBoleto_cca_W Is Nothing Then
					_ValorMinimoBoleto_cca_W = TearOff.ValorMinimoBoleto_cca
				End If
				Return _ValorMinimoBoleto_cca_W
			End Get
		End Property

		Private _ValorMinimoBoleto_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property QtdeMesesVencBoleto_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _QtdeMesesVencBoleto_cca_W Is Nothing Then
					_QtdeMesesVencBoleto_cca_W = TearOff.QtdeMesesVencBoleto_cca
				End If
				Return _QtdeMesesVencBoleto_cca_W
			End Get
		End Property

		Private _QtdeMesesVencBoleto_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' This is a separate column from QtdeMesesGeracaoBoletoFiltro_cca further down, which has
		''' its own cache and its own reset line.
		''' </summary>
		Public ReadOnly Property QtdeMesesGeracaoBoleto_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _QtdeMesesGeracaoBoleto_cca_W Is Nothing Then
					_QtdeMesesGeracaoBoleto_cca_W = TearOff.QtdeMesesGeracaoBoleto_cca
				End If
				Return _QtdeMesesGeracaoBoleto_cca_W
			End Get
		End Property

		Private _QtdeMesesGeracaoBoleto_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property GerarBoletosAgrupados_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _GerarBoletosAgrupados_cca_W Is Nothing Then
					_GerarBoletosAgrupados_cca_W = TearOff.GerarBoletosAgrupados_cca
				End If
				Return _GerarBoletosAgrupados_cca_W
			End Get
		End Property

		Private _GerarBoletosAgrupados_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property AgruparBoletosContratosDiferentes_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AgruparBoletosContratosDiferentes_cca_W Is Nothing Then
					_AgruparBoletosContratosDiferentes_cca_W = TearOff.AgruparBoletosContratosDiferentes_cca
				End If
				Return _AgruparBoletosContratosDiferentes_cca_W
			End Get
		End Property

		Private _AgruparBoletosContratosDiferentes_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property DesconsiderarLinksDasVendas_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DesconsiderarLinksDasVendas_cca_W Is Nothing Then
					_DesconsiderarLinksDasVendas_cca_W = TearOff.DesconsiderarLinksDasVendas_cca
				End If
				Return _DesconsiderarLinksDasVendas_cca_W
			End Get
		End Property

		Private _DesconsiderarLinksDasVendas_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property EnviarBoletosPorEmail_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _EnviarBoletosPorEmail_cca_W Is Nothing Then
					_EnviarBoletosPorEmail_cca_W = TearOff.EnviarBoletosPorEmail_cca
				End If
				Return _EnviarBoletosPorEmail_cca_W
			End Get
		End Property

		Private _EnviarBoletosPorEmail_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property ImprimirPersonDoProdNaMsgBoleto_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ImprimirPersonDoProdNaMsgBoleto_cca_W Is Nothing Then
					_ImprimirPersonDoProdNaMsgBoleto_cca_W = TearOff.ImprimirPersonDoProdNaMsgBoleto_cca
				End If
				Return _ImprimirPersonDoProdNaMsgBoleto_cca_W
			End Get
		End Property

		Private _ImprimirPersonDoProdNaMsgBoleto_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property BoletoComReciboSacadoDetalhado_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _BoletoComReciboSacadoDetalhado_cca_W Is Nothing Then
					_BoletoComReciboSacadoDetalhado_cca_W = TearOff.BoletoComReciboSacadoDetalhado_cca
				End If
				Return _BoletoComReciboSacadoDetalhado_cca_W
			End Get
		End Property

		Private _BoletoComReciboSacadoDetalhado_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' BoletoComReciboSacadoDetalhadoShop_cca is a separate column from
		''' BoletoComReciboSacadoDetalhado_cca above. Each has its own cache and reset line, so
		''' filtering on one never reuses the other's parameter.
		''' </summary>
		Public ReadOnly Property BoletoComReciboSacadoDetalhadoShop_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _BoletoComReciboSacadoDetalhadoShop_cca_W Is Nothing Then
					_BoletoComReciboSacadoDetalhadoShop_cca_W = TearOff.BoletoComReciboSacadoDetalhadoShop_cca
				End If
				Return _BoletoComReciboSacadoDetalhadoShop_cca_W
			End Get
		End Property

		Private _BoletoComReciboSacadoDetalhadoShop_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property EmailRemetente_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _EmailRemetente_cca_W Is Nothing Then
					_EmailRemetente_cca_W = TearOff.EmailRemetente_cca
				End If
				Return _EmailRemetente_cca_W
			End Get
		End Property

		Private _EmailRemetente_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' NaoGerarBoletosDadosIncomp_cca also has a Field of the same name in MyFields. Reading
		''' this filter neither reads nor sets that Field.
		''' </summary>
		Public ReadOnly Property NaoGerarBoletosDadosIncomp_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NaoGerarBoletosDadosIncomp_cca_W Is Nothing Then
					_NaoGerarBoletosDadosIncomp_cca_W = TearOff.NaoGerarBoletosDadosIncomp_cca
				End If
				Return _NaoGerarBoletosDadosIncomp_cca_W
			End Get
		End Property

		Private _NaoGerarBoletosDadosIncomp_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property AcrescentarResiduo_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AcrescentarResiduo_cca_W Is Nothing Then
					_AcrescentarResiduo_cca_W = TearOff.AcrescentarResiduo_cca
				End If
				Return _AcrescentarResiduo_cca_W
			End Get
		End Property

		Private _AcrescentarResiduo_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' The property is ReadOnly and the cache is Private, so outside code cannot assign the
		''' parameter. It changes only when a read follows WhereClauseReset.
		''' </summary>
		Public ReadOnly Property DataCalculoIgualProrrogacao_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCalculoIgualProrrogacao_cca_W Is Nothing Then
					_DataCalculoIgualProrrogacao_cca_W = TearOff.DataCalculoIgualProrrogacao_cca
				End If
				Return _DataCalculoIgualProrrogacao_cca_W
			End Get
		End Property

		Private _DataCalculoIgualProrrogacao_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property SomenteParcCorrecaoProRata_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _SomenteParcCorrecaoProRata_cca_W Is Nothing Then
					_SomenteParcCorrecaoProRata_cca_W = TearOff.SomenteParcCorrecaoProRata_cca
				End If
				Return _SomenteParcCorrecaoProRata_cca_W
			End Get
		End Property

		Private _SomenteParcCorrecaoProRata_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property NaoIncluirParcStatusEmBanco_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NaoIncluirParcStatusEmBanco_cca_W Is Nothing Then
					_NaoIncluirParcStatusEmBanco_cca_W = TearOff.NaoIncluirParcStatusEmBanco_cca
				End If
				Return _NaoIncluirParcStatusEmBanco_cca_W
			End Get
		End Property

		Private _NaoIncluirParcStatusEmBanco_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' The Nothing check is the only guard. WhereClause keeps no other record of which columns
		''' are registered, so the _W field alone decides whether a read registers.
		''' </summary>
		Public ReadOnly Property ExcluirBoletosExpirados_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ExcluirBoletosExpirados_cca_W Is Nothing Then
					_ExcluirBoletosExpirados_cca_W = TearOff.ExcluirBoletosExpirados_cca
				End If
				Return _ExcluirBoletosExpirados_cca_W
			End Get
		End Property

		Private _ExcluirBoletosExpirados_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property UtilizarFiltrosGeracaoCarne_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UtilizarFiltrosGeracaoCarne_cca_W Is Nothing Then
					_UtilizarFiltrosGeracaoCarne_cca_W = TearOff.UtilizarFiltrosGeracaoCarne_cca
				End If
				Return _UtilizarFiltrosGeracaoCarne_cca_W
			End Get
		End Property

		Private _UtilizarFiltrosGeracaoCarne_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' The Filtro-suffixed columns from here on are distinct from similarly named columns above
		''' and are cached and reset on their own.
		''' </summary>
		Public ReadOnly Property QtdeMesesGeracaoBoletoFiltro_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _QtdeMesesGeracaoBoletoFiltro_cca_W Is Nothing Then
					_QtdeMesesGeracaoBoletoFiltro_cca_W = TearOff.QtdeMesesGeracaoBoletoFiltro_cca
				End If
				Return _QtdeMesesGeracaoBoletoFiltro_cca_W
			End Get
		End Property

		Private _QtdeMesesGeracaoBoletoFiltro_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property NaoInserirVendasComParcAtrasoFiltro_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NaoInserirVendasComParcAtrasoFiltro_cca_W Is Nothing Then
					_NaoInserirVendasComParcAtrasoFiltro_cca_W = TearOff.NaoInserirVendasComParcAtrasoFiltro_cca
				End If
				Return _NaoInserirVendasComParcAtrasoFiltro_cca_W
			End Get
		End Property

		Private _NaoInserirVendasComParcAtrasoFiltro_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property DiasCarenciaParcEmAtrasoFiltro_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DiasCarenciaParcEmAtrasoFiltro_cca_W Is Nothing Then
					_DiasCarenciaParcEmAtrasoFiltro_cca_W = TearOff.DiasCarenciaParcEmAtrasoFiltro_cca
				End If
				Return _DiasCarenciaParcEmAtrasoFiltro_cca_W
			End Get
		End Property

		Private _DiasCarenciaParcEmAtrasoFiltro_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property NaoBuscarParcAposViradaFiltro_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NaoBuscarParcAposViradaFiltro_cca_W Is Nothing Then
					_NaoBuscarParcAposViradaFiltro_cca_W = TearOff.NaoBuscarParcAposViradaFiltro_cca
				End If
				Return _NaoBuscarParcAposViradaFiltro_cca_W
			End Get
		End Property

		Private _NaoBuscarParcAposViradaFiltro_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property DataCad_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCad_cca_W Is Nothing Then
					_DataCad_cca_W = TearOff.DataCad_cca
				End If
				Return _DataCad_cca_W
			End Get
		End Property

		Private _DataCad_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property UsrCad_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_cca_W Is Nothing Then
					_UsrCad_cca_W = TearOff.UsrCad_cca
				End If
				Return _UsrCad_cca_W
			End Get
		End Property

		Private _UsrCad_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property AtInat_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AtInat_cca_W Is Nothing Then
					_AtInat_cca_W = TearOff.AtInat_cca
				End If
				Return _AtInat_cca_W
			End Get
		End Property

		Private _AtInat_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' UtilizarPadraoCobrancaDaObra_cca and UtilizarPadraoCobrancaAvulsoDaObra_cca below are
		''' separate columns with separate caches, so reading one never registers the other.
		''' </summary>
		Public ReadOnly Property UtilizarPadraoCobrancaDaObra_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UtilizarPadraoCobrancaDaObra_cca_W Is Nothing Then
					_UtilizarPadraoCobrancaDaObra_cca_W = TearOff.UtilizarPadraoCobrancaDaObra_cca
				End If
				Return _UtilizarPadraoCobrancaDaObra_cca_W
			End Get
		End Property

		Private _UtilizarPadraoCobrancaDaObra_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property UtilizarPadraoCobrancaAvulsoDaObra_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UtilizarPadraoCobrancaAvulsoDaObra_cca_W Is Nothing Then
					_UtilizarPadraoCobrancaAvulsoDaObra_cca_W = TearOff.UtilizarPadraoCobrancaAvulsoDaObra_cca
				End If
				Return _UtilizarPadraoCobrancaAvulsoDaObra_cca_W
			End Get
		End Property

		Private _UtilizarPadraoCobrancaAvulsoDaObra_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property ExecutarRecorrente_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ExecutarRecorrente_cca_W Is Nothing Then
					_ExecutarRecorrente_cca_W = TearOff.ExecutarRecorrente_cca
				End If
				Return _ExecutarRecorrente_cca_W
			End Get
		End Property

		Private _ExecutarRecorrente_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property QtdeDiasVendasCriadas_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _QtdeDiasVendasCriadas_cca_W Is Nothing Then
					_QtdeDiasVendasCriadas_cca_W = TearOff.QtdeDiasVendasCriadas_cca
				End If
				Return _QtdeDiasVendasCriadas_cca_W
			End Get
		End Property

		Private _QtdeDiasVendasCriadas_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' This column name has no _cca suffix. The property, its cache field, the TearOff member,
		''' the reset line and the MyFields member all use the same name, so a rename must touch all
		''' of them.
		''' </summary>
		Public ReadOnly Property NaoUtilizaRegistroOnline() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NaoUtilizaRegistroOnline_W Is Nothing Then
					_NaoUtilizaRegistroOnline_W = TearOff.NaoUtilizaRegistroOnline
				End If
				Return _NaoUtilizaRegistroOnline_W
			End Get
		End Property

		Private _NaoUtilizaRegistroOnline_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property Antecipado_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Antecipado_cca_W Is Nothing Then
					_Antecipado_cca_W = TearOff.Antecipado_cca
				End If
				Return _Antecipado_cca_W
			End Get
		End Property

		Private _Antecipado_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property ValidarTermo_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValidarTermo_cca_W Is Nothing Then
					_ValidarTermo_cca_W = TearOff.ValidarTermo_cca
				End If
				Return _ValidarTermo_cca_W
			End Get
		End Property

		Private _ValidarTermo_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' This is the last column in the list. A new column added after it also needs a cache
		''' field and a line at the end of WhereClauseReset.
		''' </summary>
		Public ReadOnly Property SoAgrupaVendaVinc_cca() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _SoAgrupaVendaVinc_cca_W Is Nothing Then
					_SoAgrupaVendaVinc_cca_W = TearOff.SoAgrupaVendaVinc_cca
				End If
				Return _SoAgrupaVendaVinc_cca_W
			End Get
		End Property

		Private _SoAgrupaVendaVinc_cca_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' The tear-off is created once per clause and then reused. It is public, so code that
		''' reads TearOff.X directly skips the cache and adds another parameter to the query on each
		''' read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is created the first time any column getter needs it, so a clause
				' on which no filter is ever read never builds one.
				if _tearOff Is Nothing then
					' Passes Me so the tear-off's getters can reach this clause's entity.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				' Every later call returns this same instance, so all tear-off reads feed the
				' entity captured in this clause's constructor.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' WhereClauseReset does not clear this field, so one tear-off serves the clause for its
		''' whole life.
		''' </summary>
		Private _tearOff As TearOffWhereParameter	

		''' <summary>
		''' Both steps are needed and must stay together. If the caches are cleared but the query is
		''' not flushed, the old parameters stay in the query and the next read adds another. If the
		''' query is flushed but the caches stay set, later reads hit the cache and skip
		''' AddWhereParemeter, so those filters are not registered again.
		''' </summary>
		Public Sub WhereClauseReset()

			' Every cached _W field declared above must be cleared here. A column that is added to
			' the class but left out of this list keeps its old parameter across a reset and is
			' not registered again.
			_Num_cca_W = Nothing
			' The clearing order follows the property declaration order, which makes it easy to
			' check this list against the 38 column properties above.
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
			' This line uses the same suffix-less name as the NaoUtilizaRegistroOnline property.
			_NaoUtilizaRegistroOnline_W = Nothing
			_Antecipado_cca_W = Nothing
			_ValidarTermo_cca_W = Nothing
			' This is the 38th and last cache, matching SoAgrupaVendaVinc_cca. The reset list and
			' the properties have equal counts, and that must stay true.
			_SoAgrupaVendaVinc_cca_W = Nothing
			' Runs after all caches are cleared. The tear-off instance is kept because it holds no
			' parameters of its own.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' entity must not be Nothing. Every tear-off getter and WhereClauseReset read
		''' entity.Query, so a Nothing entity fails on the first filter read or reset.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The entity is stored without a Nothing check and never reassigned, so the clause
			' stays bound to one entity for its whole life.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Every filter built through this clause goes to this entity's Query.
		''' </summary>
		Private _entity as BusinessEntity
	End Class	

#End Region	

	Partial Private class MyFields
		''' <summary>
		''' MyFields holds one UAUADODB.Field per column listed here. Each one is Nothing until it
		''' is assigned, and nothing in this class assigns it, so readers must handle Nothing.
		''' </summary>
		Private _NaoGerarBoletosDadosIncomp_cca As UAUADODB.Field
		''' <summary>
		''' The fields are declared in the same order as the properties below, one field per
		''' property.
		''' </summary>
		Private _AcrescentarResiduo_cca As UAUADODB.Field
		Private _DataCalculoIgualProrrogacao_cca As UAUADODB.Field
		Private _SomenteParcCorrecaoProRata_cca As UAUADODB.Field
		Private _NaoIncluirParcStatusEmBanco_cca As UAUADODB.Field
		Private _ExcluirBoletosExpirados_cca As UAUADODB.Field
		Private _UtilizarFiltrosGeracaoCarne_cca As UAUADODB.Field
		Private _QtdeMesesGeracaoBoletoFiltro_cca As UAUADODB.Field
		Private _NaoInserirVendasComParcAtrasoFiltro_cca As UAUADODB.Field
		Private _DiasCarenciaParcEmAtrasoFiltro_cca As UAUADODB.Field
		Private _NaoBuscarParcAposViradaFiltro_cca As UAUADODB.Field
		Private _DataCad_cca As UAUADODB.Field
		Private _UsrCad_cca As UAUADODB.Field
		Private _AtInat_cca As UAUADODB.Field
		Private _UtilizarPadraoCobrancaDaObra_cca As UAUADODB.Field
		Private _UtilizarPadraoCobrancaAvulsoDaObra_cca As UAUADODB.Field
		Private _ExecutarRecorrente_cca As UAUADODB.Field
		Private _QtdeDiasVendasCriadas_cca As UAUADODB.Field
		''' <summary>
		''' This field has no _cca suffix, matching the WhereClause property of the same name.
		''' </summary>
		Private _NaoUtilizaRegistroOnline As UAUADODB.Field
		Private _Antecipado_cca As UAUADODB.Field
		Private _ValidarTermo_cca As UAUADODB.Field
		Private _SoAgrupaVendaVinc_cca As UAUADODB.Field

		''' <summary>
		''' This property passes the value straight through, with no check or conversion on get or
		''' set. The same holds for every property below.
		''' </summary>
		Public Property NaoGerarBoletosDadosIncomp_cca As UAUADODB.Field
			Get
				' Returns Nothing until the setter has been called with an object.
				Return _NaoGerarBoletosDadosIncomp_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				' Assigning Nothing is accepted and makes the next get return Nothing again.
				_NaoGerarBoletosDadosIncomp_cca = value
			End Set
		End Property

		''' <summary>
		''' MyFields is Private inside _ConfigCobrancaAuto, so only code in _ConfigCobrancaAuto and
		''' its nested types can call these properties.
		''' </summary>
		Public Property AcrescentarResiduo_cca As UAUADODB.Field
			Get
				Return _AcrescentarResiduo_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_AcrescentarResiduo_cca = value
			End Set
		End Property

		Public Property DataCalculoIgualProrrogacao_cca As UAUADODB.Field
			Get
				Return _DataCalculoIgualProrrogacao_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataCalculoIgualProrrogacao_cca = value
			End Set
		End Property

		Public Property SomenteParcCorrecaoProRata_cca As UAUADODB.Field
			Get
				Return _SomenteParcCorrecaoProRata_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_SomenteParcCorrecaoProRata_cca = value
			End Set
		End Property

		''' <summary>
		''' Setting this has no effect on any WhereClause filter for the same column, because no
		''' code here links the two.
		''' </summary>
		Public Property NaoIncluirParcStatusEmBanco_cca As UAUADODB.Field
			Get
				Return _NaoIncluirParcStatusEmBanco_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NaoIncluirParcStatusEmBanco_cca = value
			End Set
		End Property

		''' <summary>
		''' Get and set do not touch any WhereClause state or the entity's Query.
		''' </summary>
		Public Property ExcluirBoletosExpirados_cca As UAUADODB.Field
			Get
				Return _ExcluirBoletosExpirados_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ExcluirBoletosExpirados_cca = value
			End Set
		End Property

		Public Property UtilizarFiltrosGeracaoCarne_cca As UAUADODB.Field
			Get
				Return _UtilizarFiltrosGeracaoCarne_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UtilizarFiltrosGeracaoCarne_cca = value
			End Set
		End Property

		Public Property QtdeMesesGeracaoBoletoFiltro_cca As UAUADODB.Field
			Get
				Return _QtdeMesesGeracaoBoletoFiltro_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_QtdeMesesGeracaoBoletoFiltro_cca = value
			End Set
		End Property

		Public Property NaoInserirVendasComParcAtrasoFiltro_cca As UAUADODB.Field
			Get
				Return _NaoInserirVendasComParcAtrasoFiltro_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NaoInserirVendasComParcAtrasoFiltro_cca = value
			End Set
		End Property

		''' <summary>
		''' No check is made on set, so any UAUADODB.Field can be stored here, including one that
		''' belongs to another column.
		''' </summary>
		Public Property DiasCarenciaParcEmAtrasoFiltro_cca As UAUADODB.Field
			Get
				Return _DiasCarenciaParcEmAtrasoFiltro_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DiasCarenciaParcEmAtrasoFiltro_cca = value
			End Set
		End Property

		Public Property NaoBuscarParcAposViradaFiltro_cca As UAUADODB.Field
			Get
				Return _NaoBuscarParcAposViradaFiltro_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NaoBuscarParcAposViradaFiltro_cca = value
			End Set
		End Property

		''' <summary>
		''' DataCad_cca here is a UAUADODB.Field, while WhereClause.DataCad_cca is a WhereParameter.
		''' They share a name but are separate objects with separate lifetimes.
		''' </summary>
		Public Property DataCad_cca As UAUADODB.Field
			Get
				Return _DataCad_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataCad_cca = value
			End Set
		End Property

		Public Property UsrCad_cca As UAUADODB.Field
			Get
				Return _UsrCad_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrCad_cca = value
			End Set
		End Property

		Public Property AtInat_cca As UAUADODB.Field
			Get
				Return _AtInat_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_AtInat_cca = value
			End Set
		End Property

		Public Property UtilizarPadraoCobrancaDaObra_cca As UAUADODB.Field
			Get
				Return _UtilizarPadraoCobrancaDaObra_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UtilizarPadraoCobrancaDaObra_cca = value
			End Set
		End Property

		Public Property UtilizarPadraoCobrancaAvulsoDaObra_cca As UAUADODB.Field
			Get
				Return _UtilizarPadraoCobrancaAvulsoDaObra_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UtilizarPadraoCobrancaAvulsoDaObra_cca = value
			End Set
		End Property

		Public Property ExecutarRecorrente_cca As UAUADODB.Field
			Get
				Return _ExecutarRecorrente_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ExecutarRecorrente_cca = value
			End Set
		End Property

		Public Property QtdeDiasVendasCriadas_cca As UAUADODB.Field
			Get
				Return _QtdeDiasVendasCriadas_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_QtdeDiasVendasCriadas_cca = value
			End Set
		End Property

		''' <summary>
		''' The getter and setter name the backing field _NaoUtilizaRegistroOnline directly, so
		''' renaming that field means editing both accessors.
		''' </summary>
		Public Property NaoUtilizaRegistroOnline As UAUADODB.Field
			Get
				Return _NaoUtilizaRegistroOnline
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NaoUtilizaRegistroOnline = value
			End Set
		End Property

		Public Property Antecipado_cca As UAUADODB.Field
			Get
				Return _Antecipado_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Antecipado_cca = value
			End Set
		End Property

		Public Property ValidarTermo_cca As UAUADODB.Field
			Get
				Return _ValidarTermo_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValidarTermo_cca = value
			End Set
		End Property

		''' <summary>
		''' This is the last property. A new field added to MyFields needs its own property, since
		''' nothing else exposes the private fields.
		''' </summary>
		Public Property SoAgrupaVendaVinc_cca As UAUADODB.Field
			Get
				Return _SoAgrupaVendaVinc_cca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_SoAgrupaVendaVinc_cca = value
			End Set
		End Property
	End Class
End Class
