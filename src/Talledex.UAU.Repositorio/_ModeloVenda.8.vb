' Builds filter and aggregate parameters for the _ModeloVenda entity's query by pairing a column
' name with the matching entry from Parameters. In the where tear-off, every property read
' constructs a WhereParameter with an Equal operand and registers it on the owning entity's Query
' under that entity's QuerySource before returning it. The AggregateClause wraps a lazily created
' TearOffAggregateParameter and caches one AggregateParameter per column in a private _W field.
' The first read of a column therefore registers it with the Query, and later reads hand back that
' same object. AggregateClauseReset clears every cache field and flushes the Query's aggregate
' list in one step, so the next read registers afresh. Both clause kinds reach the Query only
' through the BusinessEntity they were built around.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ModeloVenda
	Inherits SqlClientEntity
	
	#Region "Where Clause"
	Partial Public Class WhereClause

		#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

	''' <summary>
	''' Nothing is cached on this path, so each read adds another condition; reading this property
	''' twice leaves two Equal conditions on IndicePrecoPosObra_Mven in the Query.
	''' </summary>
	Public ReadOnly Property IndicePrecoPosObra_Mven() As WhereParameter
		Get
			' The column string must match the Parameters entry passed beside it, and the operand
			' is always Equal when the object is created.
			Dim where As WhereParameter = New WhereParameter("IndicePrecoPosObra_Mven", Parameters.IndicePrecoPosObra_Mven, WhereParameter.Operand.Equal)
			' Registration happens inside the getter, before the caller sees the object, so merely
			' reading the property changes the query even if the returned value is discarded.
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Follows the same read-registers pattern as above, so a second read adds a second Equal
	''' condition on JurosAnualPercent_Mven.
	''' </summary>
	Public ReadOnly Property JurosAnualPercent_Mven() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("JurosAnualPercent_Mven", Parameters.JurosAnualPercent_Mven, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Also registers on every read; unlike the aggregate property of the same name further down,
	''' there is no cache field to stop repeats.
	''' </summary>
	Public ReadOnly Property AplicacaoJuros_Mven() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("AplicacaoJuros_Mven", Parameters.AplicacaoJuros_Mven, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


		End Class
		#End Region	

			
	End Class
	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> Partial Public Class AggregateClause

		''' <summary>
		''' The entity given here is the one whose Query every aggregate property, the tear-off and
		''' AggregateClauseReset work against; all of them dereference it, so it has to be
		''' non-Nothing before any of them is used.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and then kept for the life of the clause; AggregateClauseReset does
		''' not clear it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The tear-off receives this clause rather than the entity, and reaches the Query
				' through the clause's _entity field.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	''' <summary>
	''' The first read builds and registers the parameter through the tear-off and stores it, and
	''' later reads return the stored object without registering again. For example, three reads of
	''' Num_Mven leave one Num_Mven aggregate on the Query until AggregateClauseReset runs.
	''' </summary>
	Public ReadOnly Property Num_Mven() As AggregateParameter
		Get
			' A Nothing cache field means the column was either never read or was cleared by
			' AggregateClauseReset; both cases go back to the tear-off and register a new
			' parameter.
			If _Num_Mven_W Is Nothing Then
				_Num_Mven_W = TearOff.Num_Mven
			End If
			Return _Num_Mven_W
		End Get
	End Property

	Public ReadOnly Property Descricao_Mven() As AggregateParameter
		Get
			If _Descricao_Mven_W Is Nothing Then
				_Descricao_Mven_W = TearOff.Descricao_Mven
			End If
			Return _Descricao_Mven_W
		End Get
	End Property

	''' <summary>
	''' VB compares identifiers without regard to case, so the MVen spelling here resolves to the
	''' same tear-off member and cache field whatever their casing.
	''' </summary>
	Public ReadOnly Property GerarResiduo_MVen() As AggregateParameter
		Get
			If _GerarResiduo_MVen_W Is Nothing Then
				_GerarResiduo_MVen_W = TearOff.GerarResiduo_MVen
			End If
			Return _GerarResiduo_MVen_W
		End Get
	End Property

	Public ReadOnly Property ReajusteAnual_Mven() As AggregateParameter
		Get
			If _ReajusteAnual_Mven_W Is Nothing Then
				_ReajusteAnual_Mven_W = TearOff.ReajusteAnual_Mven
			End If
			Return _ReajusteAnual_Mven_W
		End Get
	End Property

	Public ReadOnly Property CorrecaoAtr_Mven() As AggregateParameter
		Get
			If _CorrecaoAtr_Mven_W Is Nothing Then
				_CorrecaoAtr_Mven_W = TearOff.CorrecaoAtr_Mven
			End If
			Return _CorrecaoAtr_Mven_W
		End Get
	End Property

	Public ReadOnly Property RetroagirIdx_Mven() As AggregateParameter
		Get
			If _RetroagirIdx_Mven_W Is Nothing Then
				_RetroagirIdx_Mven_W = TearOff.RetroagirIdx_Mven
			End If
			Return _RetroagirIdx_Mven_W
		End Get
	End Property

	Public ReadOnly Property JurContrato_Mven() As AggregateParameter
		Get
			If _JurContrato_Mven_W Is Nothing Then
				_JurContrato_Mven_W = TearOff.JurContrato_Mven
			End If
			Return _JurContrato_Mven_W
		End Get
	End Property

	Public ReadOnly Property CorrecaoProRata_Mven() As AggregateParameter
		Get
			If _CorrecaoProRata_Mven_W Is Nothing Then
				_CorrecaoProRata_Mven_W = TearOff.CorrecaoProRata_Mven
			End If
			Return _CorrecaoProRata_Mven_W
		End Get
	End Property

	Public ReadOnly Property Adiantamento_Mven() As AggregateParameter
		Get
			If _Adiantamento_Mven_W Is Nothing Then
				_Adiantamento_Mven_W = TearOff.Adiantamento_Mven
			End If
			Return _Adiantamento_Mven_W
		End Get
	End Property

	''' <summary>
	''' Because the object is cached, every caller reading Multa_Mven on this clause gets the same
	''' reference, so a setting applied to it in one place is seen by all the others.
	''' </summary>
	Public ReadOnly Property Multa_Mven() As AggregateParameter
		Get
			If _Multa_Mven_W Is Nothing Then
				_Multa_Mven_W = TearOff.Multa_Mven
			End If
			Return _Multa_Mven_W
		End Get
	End Property

	Public ReadOnly Property Juros_Mven() As AggregateParameter
		Get
			If _Juros_Mven_W Is Nothing Then
				_Juros_Mven_W = TearOff.Juros_Mven
			End If
			Return _Juros_Mven_W
		End Get
	End Property

	Public ReadOnly Property CarenciaAtraso_Mven() As AggregateParameter
		Get
			If _CarenciaAtraso_Mven_W Is Nothing Then
				_CarenciaAtraso_Mven_W = TearOff.CarenciaAtraso_Mven
			End If
			Return _CarenciaAtraso_Mven_W
		End Get
	End Property

	Public ReadOnly Property PlanoIndexador_Mven() As AggregateParameter
		Get
			If _PlanoIndexador_Mven_W Is Nothing Then
				_PlanoIndexador_Mven_W = TearOff.PlanoIndexador_Mven
			End If
			Return _PlanoIndexador_Mven_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_Mven() As AggregateParameter
		Get
			If _UsrCad_Mven_W Is Nothing Then
				_UsrCad_Mven_W = TearOff.UsrCad_Mven
			End If
			Return _UsrCad_Mven_W
		End Get
	End Property

	''' <summary>
	''' The cached object is returned as it stands, with no check that the Query still holds it, so
	''' the cache and the Query's list stay in step only through AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property DataCad_Mven() As AggregateParameter
		Get
			If _DataCad_Mven_W Is Nothing Then
				_DataCad_Mven_W = TearOff.DataCad_Mven
			End If
			Return _DataCad_Mven_W
		End Get
	End Property

	Public ReadOnly Property Atinat_Mven() As AggregateParameter
		Get
			If _Atinat_Mven_W Is Nothing Then
				_Atinat_Mven_W = TearOff.Atinat_Mven
			End If
			Return _Atinat_Mven_W
		End Get
	End Property

	Public ReadOnly Property AniversarioContr_Mven() As AggregateParameter
		Get
			If _AniversarioContr_Mven_W Is Nothing Then
				_AniversarioContr_Mven_W = TearOff.AniversarioContr_Mven
			End If
			Return _AniversarioContr_Mven_W
		End Get
	End Property

	Public ReadOnly Property CobrarTaxaBol_Mven() As AggregateParameter
		Get
			If _CobrarTaxaBol_Mven_W Is Nothing Then
				_CobrarTaxaBol_Mven_W = TearOff.CobrarTaxaBol_Mven
			End If
			Return _CobrarTaxaBol_Mven_W
		End Get
	End Property

	Public ReadOnly Property CapProvisaoCurto_Mven() As AggregateParameter
		Get
			If _CapProvisaoCurto_Mven_W Is Nothing Then
				_CapProvisaoCurto_Mven_W = TearOff.CapProvisaoCurto_Mven
			End If
			Return _CapProvisaoCurto_Mven_W
		End Get
	End Property

	Public ReadOnly Property CapProvisaoLongo_Mven() As AggregateParameter
		Get
			If _CapProvisaoLongo_Mven_W Is Nothing Then
				_CapProvisaoLongo_Mven_W = TearOff.CapProvisaoLongo_Mven
			End If
			Return _CapProvisaoLongo_Mven_W
		End Get
	End Property

	Public ReadOnly Property CarenciaAtrasoCorrecao_Mven() As AggregateParameter
		Get
			If _CarenciaAtrasoCorrecao_Mven_W Is Nothing Then
				_CarenciaAtrasoCorrecao_Mven_W = TearOff.CarenciaAtrasoCorrecao_Mven
			End If
			Return _CarenciaAtrasoCorrecao_Mven_W
		End Get
	End Property

	Public ReadOnly Property AntecipaCorrecao_Mven() As AggregateParameter
		Get
			If _AntecipaCorrecao_Mven_W Is Nothing Then
				_AntecipaCorrecao_Mven_W = TearOff.AntecipaCorrecao_Mven
			End If
			Return _AntecipaCorrecao_Mven_W
		End Get
	End Property

	Public ReadOnly Property CobrarJurosRecPosChave_Mven() As AggregateParameter
		Get
			If _CobrarJurosRecPosChave_Mven_W Is Nothing Then
				_CobrarJurosRecPosChave_Mven_W = TearOff.CobrarJurosRecPosChave_Mven
			End If
			Return _CobrarJurosRecPosChave_Mven_W
		End Get
	End Property

	Public ReadOnly Property MultaFracionada_Mven() As AggregateParameter
		Get
			If _MultaFracionada_Mven_W Is Nothing Then
				_MultaFracionada_Mven_W = TearOff.MultaFracionada_Mven
			End If
			Return _MultaFracionada_Mven_W
		End Get
	End Property

	Public ReadOnly Property AntecipaJurosLinear_mven() As AggregateParameter
		Get
			If _AntecipaJurosLinear_mven_W Is Nothing Then
				_AntecipaJurosLinear_mven_W = TearOff.AntecipaJurosLinear_mven
			End If
			Return _AntecipaJurosLinear_mven_W
		End Get
	End Property

	Public ReadOnly Property PeriodoMesReajuste_Mven() As AggregateParameter
		Get
			If _PeriodoMesReajuste_Mven_W Is Nothing Then
				_PeriodoMesReajuste_Mven_W = TearOff.PeriodoMesReajuste_Mven
			End If
			Return _PeriodoMesReajuste_Mven_W
		End Get
	End Property

	Public ReadOnly Property ZerarCorrecaoNegativa_Mven() As AggregateParameter
		Get
			If _ZerarCorrecaoNegativa_Mven_W Is Nothing Then
				_ZerarCorrecaoNegativa_Mven_W = TearOff.ZerarCorrecaoNegativa_Mven
			End If
			Return _ZerarCorrecaoNegativa_Mven_W
		End Get
	End Property

	Public ReadOnly Property JuroAtrasoMensal_mven() As AggregateParameter
		Get
			If _JuroAtrasoMensal_mven_W Is Nothing Then
				_JuroAtrasoMensal_mven_W = TearOff.JuroAtrasoMensal_mven
			End If
			Return _JuroAtrasoMensal_mven_W
		End Get
	End Property

	Public ReadOnly Property CorrecaoCrescente_Mven() As AggregateParameter
		Get
			If _CorrecaoCrescente_Mven_W Is Nothing Then
				_CorrecaoCrescente_Mven_W = TearOff.CorrecaoCrescente_Mven
			End If
			Return _CorrecaoCrescente_Mven_W
		End Get
	End Property

	Public ReadOnly Property CorrecaoAtrasoPerson_mven() As AggregateParameter
		Get
			If _CorrecaoAtrasoPerson_mven_W Is Nothing Then
				_CorrecaoAtrasoPerson_mven_W = TearOff.CorrecaoAtrasoPerson_mven
			End If
			Return _CorrecaoAtrasoPerson_mven_W
		End Get
	End Property

	Public ReadOnly Property DiaRepasse_Mven() As AggregateParameter
		Get
			If _DiaRepasse_Mven_W Is Nothing Then
				_DiaRepasse_Mven_W = TearOff.DiaRepasse_Mven
			End If
			Return _DiaRepasse_Mven_W
		End Get
	End Property

	Public ReadOnly Property Anexos_mven() As AggregateParameter
		Get
			If _Anexos_mven_W Is Nothing Then
				_Anexos_mven_W = TearOff.Anexos_mven
			End If
			Return _Anexos_mven_W
		End Get
	End Property

	Public ReadOnly Property PendAprov_mven() As AggregateParameter
		Get
			If _PendAprov_mven_W Is Nothing Then
				_PendAprov_mven_W = TearOff.PendAprov_mven
			End If
			Return _PendAprov_mven_W
		End Get
	End Property

	''' <summary>
	''' JurosAnual_Mven and JurosAnualPercent_Mven have separate cache fields and separate tear-off
	''' calls, so reading one registers nothing for the other.
	''' </summary>
	Public ReadOnly Property JurosAnual_Mven() As AggregateParameter
		Get
			If _JurosAnual_Mven_W Is Nothing Then
				_JurosAnual_Mven_W = TearOff.JurosAnual_Mven
			End If
			Return _JurosAnual_Mven_W
		End Get
	End Property

	Public ReadOnly Property PeriodoMesJuros_Mven() As AggregateParameter
		Get
			If _PeriodoMesJuros_Mven_W Is Nothing Then
				_PeriodoMesJuros_Mven_W = TearOff.PeriodoMesJuros_Mven
			End If
			Return _PeriodoMesJuros_Mven_W
		End Get
	End Property

	Public ReadOnly Property BuscaDtContrDataBaseResiduo_mven() As AggregateParameter
		Get
			If _BuscaDtContrDataBaseResiduo_mven_W Is Nothing Then
				_BuscaDtContrDataBaseResiduo_mven_W = TearOff.BuscaDtContrDataBaseResiduo_mven
			End If
			Return _BuscaDtContrDataBaseResiduo_mven_W
		End Get
	End Property

	Public ReadOnly Property DataBaseResiduo_mven() As AggregateParameter
		Get
			If _DataBaseResiduo_mven_W Is Nothing Then
				_DataBaseResiduo_mven_W = TearOff.DataBaseResiduo_mven
			End If
			Return _DataBaseResiduo_mven_W
		End Get
	End Property

	Public ReadOnly Property QtdDifMesesDataBaseResiduo_mven() As AggregateParameter
		Get
			If _QtdDifMesesDataBaseResiduo_mven_W Is Nothing Then
				_QtdDifMesesDataBaseResiduo_mven_W = TearOff.QtdDifMesesDataBaseResiduo_mven
			End If
			Return _QtdDifMesesDataBaseResiduo_mven_W
		End Get
	End Property

	Public ReadOnly Property AnteciparCorrecaoProxPer_Mven() As AggregateParameter
		Get
			If _AnteciparCorrecaoProxPer_Mven_W Is Nothing Then
				_AnteciparCorrecaoProxPer_Mven_W = TearOff.AnteciparCorrecaoProxPer_Mven
			End If
			Return _AnteciparCorrecaoProxPer_Mven_W
		End Get
	End Property

	Public ReadOnly Property HistLancVenda_mven() As AggregateParameter
		Get
			If _HistLancVenda_mven_W Is Nothing Then
				_HistLancVenda_mven_W = TearOff.HistLancVenda_mven
			End If
			Return _HistLancVenda_mven_W
		End Get
	End Property

	Public ReadOnly Property HistLancRecebidas_mven() As AggregateParameter
		Get
			If _HistLancRecebidas_mven_W Is Nothing Then
				_HistLancRecebidas_mven_W = TearOff.HistLancRecebidas_mven
			End If
			Return _HistLancRecebidas_mven_W
		End Get
	End Property

	Public ReadOnly Property HistLancProvJurosCorre_mven() As AggregateParameter
		Get
			If _HistLancProvJurosCorre_mven_W Is Nothing Then
				_HistLancProvJurosCorre_mven_W = TearOff.HistLancProvJurosCorre_mven
			End If
			Return _HistLancProvJurosCorre_mven_W
		End Get
	End Property

	Public ReadOnly Property HistLancImposto_mven() As AggregateParameter
		Get
			If _HistLancImposto_mven_W Is Nothing Then
				_HistLancImposto_mven_W = TearOff.HistLancImposto_mven
			End If
			Return _HistLancImposto_mven_W
		End Get
	End Property

	Public ReadOnly Property CobrarHonorario_Mven() As AggregateParameter
		Get
			If _CobrarHonorario_Mven_W Is Nothing Then
				_CobrarHonorario_Mven_W = TearOff.CobrarHonorario_Mven
			End If
			Return _CobrarHonorario_Mven_W
		End Get
	End Property

	Public ReadOnly Property PercentHonorario_Mven() As AggregateParameter
		Get
			If _PercentHonorario_Mven_W Is Nothing Then
				_PercentHonorario_Mven_W = TearOff.PercentHonorario_Mven
			End If
			Return _PercentHonorario_Mven_W
		End Get
	End Property

	Public ReadOnly Property TipoContrato_Mven() As AggregateParameter
		Get
			If _TipoContrato_Mven_W Is Nothing Then
				_TipoContrato_Mven_W = TearOff.TipoContrato_Mven
			End If
			Return _TipoContrato_Mven_W
		End Get
	End Property

	Public ReadOnly Property MetodoAmortizacao_Mven() As AggregateParameter
		Get
			If _MetodoAmortizacao_Mven_W Is Nothing Then
				_MetodoAmortizacao_Mven_W = TearOff.MetodoAmortizacao_Mven
			End If
			Return _MetodoAmortizacao_Mven_W
		End Get
	End Property

	Public ReadOnly Property IndicePrecoPreObra_Mven() As AggregateParameter
		Get
			If _IndicePrecoPreObra_Mven_W Is Nothing Then
				_IndicePrecoPreObra_Mven_W = TearOff.IndicePrecoPreObra_Mven
			End If
			Return _IndicePrecoPreObra_Mven_W
		End Get
	End Property

	''' <summary>
	''' This aggregate is cached, while the where-clause property with the same name registers a
	''' fresh condition on each read.
	''' </summary>
	Public ReadOnly Property IndicePrecoPosObra_Mven() As AggregateParameter
		Get
			If _IndicePrecoPosObra_Mven_W Is Nothing Then
				_IndicePrecoPosObra_Mven_W = TearOff.IndicePrecoPosObra_Mven
			End If
			Return _IndicePrecoPosObra_Mven_W
		End Get
	End Property

	Public ReadOnly Property JurosAnualPercent_Mven() As AggregateParameter
		Get
			If _JurosAnualPercent_Mven_W Is Nothing Then
				_JurosAnualPercent_Mven_W = TearOff.JurosAnualPercent_Mven
			End If
			Return _JurosAnualPercent_Mven_W
		End Get
	End Property

	''' <summary>
	''' Like every wrapper on this clause, it relies on its tear-off member to do the registration
	''' and only adds the caching on top.
	''' </summary>
	Public ReadOnly Property AplicacaoJuros_Mven() As AggregateParameter
		Get
			If _AplicacaoJuros_Mven_W Is Nothing Then
				_AplicacaoJuros_Mven_W = TearOff.AplicacaoJuros_Mven
			End If
			Return _AplicacaoJuros_Mven_W
		End Get
	End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisibleAttribute(false)> Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' AggregateClause.TearOff passes Me here, so each clause has exactly one tear-off
			''' bound to it.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	''' <summary>
	''' Unlike the caching wrapper on AggregateClause, this getter builds and registers a new
	''' AggregateParameter on every call. Reading TearOff.Num_Mven directly twice therefore adds two
	''' Num_Mven aggregates, while reading the wrapper twice adds one.
	''' </summary>
	Public ReadOnly Property Num_Mven() As AggregateParameter
		Get
			' The local is named where even though it holds an aggregate; it is built from the
			' column name and the Parameters entry, with no operand.
			Dim where As AggregateParameter = New AggregateParameter("Num_Mven", Parameters.Num_Mven)
			' Aggregate registration takes no query source, unlike the where registration, which
			' passes the entity's QuerySource.
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Descricao_Mven() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Descricao_Mven", Parameters.Descricao_Mven)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property GerarResiduo_MVen() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("GerarResiduo_MVen", Parameters.GerarResiduo_MVen)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ReajusteAnual_Mven() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ReajusteAnual_Mven", Parameters.ReajusteAnual_Mven)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Follows the same build-then-register sequence, so the wrapper above is what keeps
	''' CorrecaoAtr_Mven from being added more than once.
	''' </summary>
	Public ReadOnly Property CorrecaoAtr_Mven() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtr_Mven", Parameters.CorrecaoAtr_Mven)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

			''' <summary>
			''' Set only by the constructor; every getter in this class reads the entity through it.
			''' </summary>
			Private _clause As AggregateClause

		End Class
		#End Region	

	
	''' <summary>
	''' Clears all cached aggregate parameters and then flushes the Query's aggregate list, so the
	''' next read of any aggregate property registers a fresh parameter. Both halves are needed.
	''' Flushing alone would leave cached objects that later reads return without re-registering, so
	''' those columns would silently drop out. Clearing alone would leave the old aggregates on the
	''' Query beside the new ones.
	''' </summary>
	Public Sub AggregateClauseReset()

	' Every cache field declared below must appear in this list; a field left out would keep
	' returning a parameter that the flush has removed from the Query.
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
		' The flush runs after the fields are cleared. _tearOff stays in place, since its getters
		' shown here keep no per-column state and build a new parameter on each call.
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	''' <summary>
	''' One cache field per aggregate property. Nothing means the column's aggregate has not been
	''' registered since the clause was created or since the last AggregateClauseReset.
	''' </summary>
	Private _Num_Mven_W As AggregateParameter = Nothing
	Private _Descricao_Mven_W As AggregateParameter = Nothing
	Private _GerarResiduo_MVen_W As AggregateParameter = Nothing
	Private _ReajusteAnual_Mven_W As AggregateParameter = Nothing
	Private _CorrecaoAtr_Mven_W As AggregateParameter = Nothing
	Private _RetroagirIdx_Mven_W As AggregateParameter = Nothing
	Private _JurContrato_Mven_W As AggregateParameter = Nothing
	Private _CorrecaoProRata_Mven_W As AggregateParameter = Nothing
	Private _Adiantamento_Mven_W As AggregateParameter = Nothing
	Private _Multa_Mven_W As AggregateParameter = Nothing
	Private _Juros_Mven_W As AggregateParameter = Nothing
	Private _CarenciaAtraso_Mven_W As AggregateParameter = Nothing
	Private _PlanoIndexador_Mven_W As AggregateParameter = Nothing
	Private _UsrCad_Mven_W As AggregateParameter = Nothing
	Private _DataCad_Mven_W As AggregateParameter = Nothing
	Private _Atinat_Mven_W As AggregateParameter = Nothing
	Private _AniversarioContr_Mven_W As AggregateParameter = Nothing
	Private _CobrarTaxaBol_Mven_W As AggregateParameter = Nothing
	Private _CapProvisaoCurto_Mven_W As AggregateParameter = Nothing
	Private _CapProvisaoLongo_Mven_W As AggregateParameter = Nothing
	Private _CarenciaAtrasoCorrecao_Mven_W As AggregateParameter = Nothing
	Private _AntecipaCorrecao_Mven_W As AggregateParameter = Nothing
	Private _CobrarJurosRecPosChave_Mven_W As AggregateParameter = Nothing
	Private _MultaFracionada_Mven_W As AggregateParameter = Nothing
	Private _AntecipaJurosLinear_mven_W As AggregateParameter = Nothing
	Private _PeriodoMesReajuste_Mven_W As AggregateParameter = Nothing
	Private _ZerarCorrecaoNegativa_Mven_W As AggregateParameter = Nothing
	Private _JuroAtrasoMensal_mven_W As AggregateParameter = Nothing
	Private _CorrecaoCrescente_Mven_W As AggregateParameter = Nothing
	Private _CorrecaoAtrasoPerson_mven_W As AggregateParameter = Nothing
	Private _DiaRepasse_Mven_W As AggregateParameter = Nothing
	Private _Anexos_mven_W As AggregateParameter = Nothing
	Private _PendAprov_mven_W As AggregateParameter = Nothing
	Private _JurosAnual_Mven_W As AggregateParameter = Nothing
	Private _PeriodoMesJuros_Mven_W As AggregateParameter = Nothing
	Private _BuscaDtContrDataBaseResiduo_mven_W As AggregateParameter = Nothing
	Private _DataBaseResiduo_mven_W As AggregateParameter = Nothing
	Private _QtdDifMesesDataBaseResiduo_mven_W As AggregateParameter = Nothing
	Private _AnteciparCorrecaoProxPer_Mven_W As AggregateParameter = Nothing
	Private _HistLancVenda_mven_W As AggregateParameter = Nothing
	Private _HistLancRecebidas_mven_W As AggregateParameter = Nothing
	Private _HistLancProvJurosCorre_mven_W As AggregateParameter = Nothing
	Private _HistLancImposto_mven_W As AggregateParameter = Nothing
	Private _CobrarHonorario_Mven_W As AggregateParameter = Nothing
	Private _PercentHonorario_Mven_W As AggregateParameter = Nothing
	Private _TipoContrato_Mven_W As AggregateParameter = Nothing
	Private _MetodoAmortizacao_Mven_W As AggregateParameter = Nothing
	Private _IndicePrecoPreObra_Mven_W As AggregateParameter = Nothing
	Private _IndicePrecoPosObra_Mven_W As AggregateParameter = Nothing
	Private _JurosAnualPercent_Mven_W As AggregateParameter = Nothing
	Private _AplicacaoJuros_Mven_W As AggregateParameter = Nothing

	''' <summary>
	''' Assigned only in the constructor and shared by every aggregate property, the tear-off and
	''' the reset as their route to Query.
	''' </summary>
	Private _entity As BusinessEntity
	
	''' <summary>
	''' Built lazily by the TearOff property and never cleared, so all cached wrappers go through
	''' the same tear-off instance.
	''' </summary>
	Private _tearOff As TearOffAggregateParameter
	
	End Class
	#End Region	

End Class
