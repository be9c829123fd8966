' Builds equality filters on the query of the sale-model entity, one filter per column, and lets
' callers reach each filter through a cached property. The nested WhereClause has one property per
' column. On its first read it asks its TearOffWhereParameter for that column, which creates a
' WhereParameter with the Equal operand and registers it on the owning entity's Query under the
' entity's QuerySource. WhereClause stores the returned object in a per-column field, so later
' reads return that same registered parameter instead of adding another. WhereClauseReset empties
' the cached fields and then flushes the query's where parameters, so the next read registers a
' new filter.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.Repositorio.Interfaces

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ModeloVenda
	Inherits SqlClientEntity
	
		
	#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		<ComVisible(False)> _
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning WhereClause so that every property below can reach its _entity, and
			''' through it the Query and QuerySource that new filters are added to. A Nothing clause
			''' is accepted here but makes each property throw a NullReferenceException when it
			''' dereferences _clause.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Unlike the cached WhereClause properties, a tear-off property has no memory. Each
			''' read builds a new WhereParameter and adds it to the query, so reading Num_Mven twice
			''' here registers two Equal filters on that column.
			''' </summary>
			Public ReadOnly Property Num_Mven() As WhereParameter
				Get
					' The column name string, the matching descriptor from Parameters and the
					' Equal operand are fixed when the parameter is created. The string is passed
					' exactly as written and is the only place the column name appears for this
					' filter.
					Dim where As WhereParameter = New WhereParameter("Num_Mven", Parameters.Num_Mven, WhereParameter.Operand.Equal)
					' Registration happens before the parameter is returned, so the filter is
					' already part of the entity's query even if the caller discards the returned
					' object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Mven() As WhereParameter
				Get
					' Same build-register-return sequence as Num_Mven. Each read adds one more
					' Equal filter on Descricao_Mven.
					Dim where As WhereParameter = New WhereParameter("Descricao_Mven", Parameters.Descricao_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GerarResiduo_MVen() As WhereParameter
				Get
					' The string keeps the GerarResiduo_MVen spelling, with the capital V, that
					' the Parameters member uses. A change to one without the other would pair a
					' column name with a descriptor for a different name.
					Dim where As WhereParameter = New WhereParameter("GerarResiduo_MVen", Parameters.GerarResiduo_MVen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReajusteAnual_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ReajusteAnual_Mven", Parameters.ReajusteAnual_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoAtr_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CorrecaoAtr_Mven", Parameters.CorrecaoAtr_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RetroagirIdx_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RetroagirIdx_Mven", Parameters.RetroagirIdx_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JurContrato_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("JurContrato_Mven", Parameters.JurContrato_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoProRata_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CorrecaoProRata_Mven", Parameters.CorrecaoProRata_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Adiantamento_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Adiantamento_Mven", Parameters.Adiantamento_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each column gets its own property, so filtering on Multa_Mven and Juros_Mven
			''' together means reading both properties, which registers two separate Equal filters
			''' on the same query.
			''' </summary>
			Public ReadOnly Property Multa_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Multa_Mven", Parameters.Multa_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Juros_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Juros_Mven", Parameters.Juros_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CarenciaAtraso_Mven", Parameters.CarenciaAtraso_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlanoIndexador_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PlanoIndexador_Mven", Parameters.PlanoIndexador_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_Mven", Parameters.UsrCad_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The same Equal operand is used for the date column DataCad_Mven, so reading this
			''' property yields an exact-match filter, not a range.
			''' </summary>
			Public ReadOnly Property DataCad_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_Mven", Parameters.DataCad_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Atinat_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Atinat_Mven", Parameters.Atinat_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AniversarioContr_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AniversarioContr_Mven", Parameters.AniversarioContr_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarTaxaBol_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarTaxaBol_Mven", Parameters.CobrarTaxaBol_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapProvisaoCurto_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapProvisaoCurto_Mven", Parameters.CapProvisaoCurto_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapProvisaoLongo_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapProvisaoLongo_Mven", Parameters.CapProvisaoLongo_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CarenciaAtrasoCorrecao_Mven", Parameters.CarenciaAtrasoCorrecao_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AntecipaCorrecao_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AntecipaCorrecao_Mven", Parameters.AntecipaCorrecao_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosRecPosChave_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarJurosRecPosChave_Mven", Parameters.CobrarJurosRecPosChave_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MultaFracionada_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MultaFracionada_Mven", Parameters.MultaFracionada_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Columns ending in lower-case _mven are passed with that spelling unchanged, both in
			''' the string and in the Parameters member name.
			''' </summary>
			Public ReadOnly Property AntecipaJurosLinear_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AntecipaJurosLinear_mven", Parameters.AntecipaJurosLinear_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoMesReajuste_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PeriodoMesReajuste_Mven", Parameters.PeriodoMesReajuste_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ZerarCorrecaoNegativa_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ZerarCorrecaoNegativa_Mven", Parameters.ZerarCorrecaoNegativa_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JuroAtrasoMensal_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("JuroAtrasoMensal_mven", Parameters.JuroAtrasoMensal_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoCrescente_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CorrecaoCrescente_Mven", Parameters.CorrecaoCrescente_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoAtrasoPerson_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CorrecaoAtrasoPerson_mven", Parameters.CorrecaoAtrasoPerson_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every tear-off property, this one reaches the query through _clause._entity on
			''' each read rather than holding the query itself. The filter therefore goes to
			''' whatever entity the clause belongs to at the time of the read.
			''' </summary>
			Public ReadOnly Property DiaRepasse_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DiaRepasse_Mven", Parameters.DiaRepasse_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_mven", Parameters.Anexos_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PendAprov_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PendAprov_mven", Parameters.PendAprov_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JurosAnual_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("JurosAnual_Mven", Parameters.JurosAnual_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoMesJuros_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PeriodoMesJuros_Mven", Parameters.PeriodoMesJuros_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The three DataBaseResiduo-related columns here and below each get an independent
			''' filter. Reading one registers nothing for the other two.
			''' </summary>
			Public ReadOnly Property BuscaDtContrDataBaseResiduo_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BuscaDtContrDataBaseResiduo_mven", Parameters.BuscaDtContrDataBaseResiduo_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataBaseResiduo_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataBaseResiduo_mven", Parameters.DataBaseResiduo_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdDifMesesDataBaseResiduo_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdDifMesesDataBaseResiduo_mven", Parameters.QtdDifMesesDataBaseResiduo_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the first tear-off column that the cached WhereClause properties below wrap.
			''' Reading it directly through the tear-off still skips that cache and adds a filter
			''' every time.
			''' </summary>
			Public ReadOnly Property AnteciparCorrecaoProxPer_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AnteciparCorrecaoProxPer_Mven", Parameters.AnteciparCorrecaoProxPer_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancVenda_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancVenda_mven", Parameters.HistLancVenda_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancRecebidas_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancRecebidas_mven", Parameters.HistLancRecebidas_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancProvJurosCorre_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancProvJurosCorre_mven", Parameters.HistLancProvJurosCorre_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancImposto_mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancImposto_mven", Parameters.HistLancImposto_mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CobrarHonorario_Mven and PercentHonorario_Mven are separate columns with separate
			''' filters. Setting up one filter does not constrain the other.
			''' </summary>
			Public ReadOnly Property CobrarHonorario_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarHonorario_Mven", Parameters.CobrarHonorario_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentHonorario_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentHonorario_Mven", Parameters.PercentHonorario_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoContrato_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoContrato_Mven", Parameters.TipoContrato_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MetodoAmortizacao_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MetodoAmortizacao_Mven", Parameters.MetodoAmortizacao_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The last tear-off property in this part follows the same pattern: one new Equal
			''' filter on IndicePrecoPreObra_Mven per read.
			''' </summary>
			Public ReadOnly Property IndicePrecoPreObra_Mven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IndicePrecoPreObra_Mven", Parameters.IndicePrecoPreObra_Mven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor and read by every property above to find the entity
			''' whose Query receives the new filter.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Lazy cache: when the backing field is Nothing, the getter calls the tear-off, which
		''' registers one filter, and stores the result. Every later read returns the stored
		''' parameter without touching the query, which keeps the count at one filter per column.
		''' </summary>
		Public ReadOnly Property AnteciparCorrecaoProxPer_Mven() As WhereParameter 
			Get
				' WhereClauseReset sets this field back to Nothing, and that is what makes the
				' next read here register a new filter.
				If _AnteciparCorrecaoProxPer_Mven_W Is Nothing then
					_AnteciparCorrecaoProxPer_Mven_W = TearOff.AnteciparCorrecaoProxPer_Mven
				End If
				Return _AnteciparCorrecaoProxPer_Mven_W
			End Get
		End Property

		''' <summary>
		''' The four HistLanc properties each have their own cache field. Reading one registers and
		''' caches only its own filter and leaves the other three fields at Nothing.
		''' </summary>
		Public ReadOnly Property HistLancVenda_mven() As WhereParameter 
			Get
				If _HistLancVenda_mven_W Is Nothing then
					_HistLancVenda_mven_W = TearOff.HistLancVenda_mven
				End If
				Return _HistLancVenda_mven_W
			End Get
		End Property

		Public ReadOnly Property HistLancRecebidas_mven() As WhereParameter 
			Get
				If _HistLancRecebidas_mven_W Is Nothing then
					_HistLancRecebidas_mven_W = TearOff.HistLancRecebidas_mven
				End If
				Return _HistLancRecebidas_mven_W
			End Get
		End Property

		Public ReadOnly Property HistLancProvJurosCorre_mven() As WhereParameter 
			Get
				If _HistLancProvJurosCorre_mven_W Is Nothing then
					_HistLancProvJurosCorre_mven_W = TearOff.HistLancProvJurosCorre_mven
				End If
				Return _HistLancProvJurosCorre_mven_W
			End Get
		End Property

		Public ReadOnly Property HistLancImposto_mven() As WhereParameter 
			Get
				If _HistLancImposto_mven_W Is Nothing then
					_HistLancImposto_mven_W = TearOff.HistLancImposto_mven
				End If
				Return _HistLancImposto_mven_W
			End Get
		End Property

		''' <summary>
		''' The getter has no lock around the Nothing test. The single-filter guarantee assumes
		''' reads that do not overlap.
		''' </summary>
		Public ReadOnly Property CobrarHonorario_Mven() As WhereParameter 
			Get
				If _CobrarHonorario_Mven_W Is Nothing then
					_CobrarHonorario_Mven_W = TearOff.CobrarHonorario_Mven
				End If
				Return _CobrarHonorario_Mven_W
			End Get
		End Property

		Public ReadOnly Property PercentHonorario_Mven() As WhereParameter 
			Get
				If _PercentHonorario_Mven_W Is Nothing then
					_PercentHonorario_Mven_W = TearOff.PercentHonorario_Mven
				End If
				Return _PercentHonorario_Mven_W
			End Get
		End Property

		''' <summary>
		''' Trace: the first read finds _TipoContrato_Mven_W Nothing, calls
		''' TearOff.TipoContrato_Mven, which adds one Equal filter on TipoContrato_Mven, and stores
		''' it. The second and third reads return that same object, so the query still holds one
		''' filter for the column. After WhereClauseReset a fourth read adds a new one.
		''' </summary>
		Public ReadOnly Property TipoContrato_Mven() As WhereParameter 
			Get
				If _TipoContrato_Mven_W Is Nothing then
					_TipoContrato_Mven_W = TearOff.TipoContrato_Mven
				End If
				Return _TipoContrato_Mven_W
			End Get
		End Property

		Public ReadOnly Property MetodoAmortizacao_Mven() As WhereParameter 
			Get
				If _MetodoAmortizacao_Mven_W Is Nothing then
					_MetodoAmortizacao_Mven_W = TearOff.MetodoAmortizacao_Mven
				End If
				Return _MetodoAmortizacao_Mven_W
			End Get
		End Property

		Public ReadOnly Property IndicePrecoPreObra_Mven() As WhereParameter 
			Get
				If _IndicePrecoPreObra_Mven_W Is Nothing then
					_IndicePrecoPreObra_Mven_W = TearOff.IndicePrecoPreObra_Mven
				End If
				Return _IndicePrecoPreObra_Mven_W
			End Get
		End Property

		''' <summary>
		''' The pre-works and post-works price-index filters are cached in separate fields, so
		''' reading IndicePrecoPosObra_Mven does not create or reuse the IndicePrecoPreObra_Mven
		''' filter.
		''' </summary>
		Public ReadOnly Property IndicePrecoPosObra_Mven() As WhereParameter 
			Get
				If _IndicePrecoPosObra_Mven_W Is Nothing then
					_IndicePrecoPosObra_Mven_W = TearOff.IndicePrecoPosObra_Mven
				End If
				Return _IndicePrecoPosObra_Mven_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern. The stored parameter is whatever TearOff.JurosAnualPercent_Mven
		''' returned on the first read after construction or the last reset.
		''' </summary>
		Public ReadOnly Property JurosAnualPercent_Mven() As WhereParameter 
			Get
				If _JurosAnualPercent_Mven_W Is Nothing then
					_JurosAnualPercent_Mven_W = TearOff.JurosAnualPercent_Mven
				End If
				Return _JurosAnualPercent_Mven_W
			End Get
		End Property

		''' <summary>
		''' Last cached column in this part. Its field is cleared in WhereClauseReset like every
		''' other field.
		''' </summary>
		Public ReadOnly Property AplicacaoJuros_Mven() As WhereParameter 
			Get
				If _AplicacaoJuros_Mven_W Is Nothing then
					_AplicacaoJuros_Mven_W = TearOff.AplicacaoJuros_Mven
				End If
				Return _AplicacaoJuros_Mven_W
			End Get
		End Property


		''' <summary>
		''' Returns the where clause to its initial state. It first drops every cached parameter
		''' reference, then flushes the where parameters held by the entity's Query. After it
		''' returns, no cache field points at an old parameter, so the next read of any cached
		''' property goes back through the tear-off and registers a new filter.
		''' </summary>
		Public Sub WhereClauseReset()

			' The fields are cleared one by one. A column whose cache field is left out of this
			' list would keep returning its old parameter after a reset, while the query's where
			' parameters have been flushed. Each new cached column needs a matching line here.
			_Num_Mven_W = Nothing
			_Descricao_Mven_W = Nothing
			_GerarResiduo_MVen_W = Nothing
			_ReajusteAnual_Mven_W = Nothing
			_CorrecaoAtr_Mven_W = Nothing
			_RetroagirIdx_Mven_W = Nothing
			_JurContrato_Mven_W = Nothing
			_CorrecaoProRata_Mven_W = Nothing
			_Adiantamento_Mven_W = Nothing
			_Multa_Mven_W = Nothing
			_Juros_Mven_W = Nothing
			_CarenciaAtraso_Mven_W = Nothing
			_PlanoIndexador_Mven_W = Nothing
			_UsrCad_Mven_W = Nothing
			_DataCad_Mven_W = Nothing
			_Atinat_Mven_W = Nothing
			_AniversarioContr_Mven_W = Nothing
			_CobrarTaxaBol_Mven_W = Nothing
			_CapProvisaoCurto_Mven_W = Nothing
			_CapProvisaoLongo_Mven_W = Nothing
			_CarenciaAtrasoCorrecao_Mven_W = Nothing
			_AntecipaCorrecao_Mven_W = Nothing
			_CobrarJurosRecPosChave_Mven_W = Nothing
			_MultaFracionada_Mven_W = Nothing
			_AntecipaJurosLinear_mven_W = Nothing
			_PeriodoMesReajuste_Mven_W = Nothing
			_ZerarCorrecaoNegativa_Mven_W = Nothing
			_JuroAtrasoMensal_mven_W = Nothing
			_CorrecaoCrescente_Mven_W = Nothing
			_CorrecaoAtrasoPerson_mven_W = Nothing
			_DiaRepasse_Mven_W = Nothing
			_Anexos_mven_W = Nothing
			_PendAprov_mven_W = Nothing
			_JurosAnual_Mven_W = Nothing
			_PeriodoMesJuros_Mven_W = Nothing
			_BuscaDtContrDataBaseResiduo_mven_W = Nothing
			_DataBaseResiduo_mven_W = Nothing
			_QtdDifMesesDataBaseResiduo_mven_W = Nothing
			' The fields for the columns whose cached getters appear above are cleared in the same
			' pass as the earlier columns from Num_Mven on. A reset therefore affects all of them
			' together, not only some.
			_AnteciparCorrecaoProxPer_Mven_W = Nothing
			_HistLancVenda_mven_W = Nothing
			_HistLancRecebidas_mven_W = Nothing
			_HistLancProvJurosCorre_mven_W = Nothing
			_HistLancImposto_mven_W = Nothing
			_CobrarHonorario_Mven_W = Nothing
			_PercentHonorario_Mven_W = Nothing
			_TipoContrato_Mven_W = Nothing
			_MetodoAmortizacao_Mven_W = Nothing
			_IndicePrecoPreObra_Mven_W = Nothing
			_IndicePrecoPosObra_Mven_W = Nothing
			_JurosAnualPercent_Mven_W = Nothing
			_AplicacaoJuros_Mven_W = Nothing

			' The flush is made on the same Query object that AddWhereParemeter filled through
			' _entity. It therefore covers filters added by cached reads and by direct tear-off
			' reads alike. It runs after the fields are cleared, so the method ends with both the
			' caches and the query's where parameters emptied.
			Me._entity.Query.FlushWhereParameters()
			
		End Sub
	
	End Class
	#End Region	

End Class
