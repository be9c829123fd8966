' Builds equality filters on the proposal columns for the entity's query and keeps each filter
' from being added more than once per query. TearOffWhereParameter creates a new WhereParameter
' with the Equal operand on every property read and registers it with the query of _clause._entity
' under its QuerySource. The WhereClause properties wrap those reads in lazily filled backing
' fields, so the first read registers a filter and later reads hand back the same object.
' WhereClauseReset empties every backing field and flushes the query's where parameters; callers
' run it before building a new set of filters, or the old filters and cached objects carry over.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaVenda
	Inherits SqlClientEntity

#Region "Where Clause"
   Partial Public Class WhereClause

#Region "TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class TearOffWhereParameter

		''' <summary>
		''' The clause whose entity's query receives every parameter built here; each property
		''' below reaches the query through _clause._entity.
		''' </summary>
		Private _clause As _PropostaVenda.WhereClause

		''' <summary>
		''' The clause must not be Nothing, because every property dereferences _clause._entity
		''' on first read, not here.
		''' </summary>
		Public Sub New(ByVal clause As _PropostaVenda.WhereClause)
			' Only the reference is stored, so each property reads _clause._entity at the moment
			' it runs, not at construction, and the tear-off follows whatever entity the clause
			' holds at that time.
			_clause = clause
		End Sub

           ''' <summary>
           ''' Reading a property in this class has a side effect: each read builds a new
           ''' WhereParameter and adds it to the entity's query. Reading NumProp_pven twice
           ''' therefore adds two NumProp_pven filters, so callers should read each one once per
           ''' query, or go through the cached properties of WhereClause.
           ''' </summary>
           Public ReadOnly Property NumProp_pven() As WhereParameter
               Get
                   ' Every tear-off filter starts with the Equal operand; the column name string
                   ' must match the name the query uses for that column.
                   Dim where As WhereParameter = New WhereParameter("NumProp_pven", Parameters.NumProp_pven, WhereParameter.Operand.Equal)
                   ' The parameter joins the query before the getter returns, so it is part of
                   ' the query even if the caller never assigns a value to it.
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        ' Returning the new parameter is what lets a WhereClause property keep it in a
		        ' backing field and hand it out again without building another one.
		        Return where
               End Get
           End Property

           ''' <summary>
           ''' Each tear-off property differs only in the column name string and the Parameters
           ''' entry it passes, and the two must name the same column, as "Empresa_pven" does with
           ''' Parameters.Empresa_pven.
           ''' </summary>
           Public ReadOnly Property Empresa_pven() As WhereParameter
               Get
                   ' Same pattern as NumProp_pven: a new Equal filter is added to the query on
                   ' every read.
                   Dim where As WhereParameter = New WhereParameter("Empresa_pven", Parameters.Empresa_pven, WhereParameter.Operand.Equal)
                   ' QuerySource is read again on each call, so the filter is registered with
                   ' whatever source the entity reports at the moment of the read.
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        Return where
               End Get
           End Property

           Public ReadOnly Property Obra_pven() As WhereParameter
               Get
                   ' Three arguments fully define the filter here: the column name, the matching
                   ' Parameters entry and the fixed Equal operand; no other comparison can be
                   ' chosen through this getter.
                   Dim where As WhereParameter = New WhereParameter("Obra_pven", Parameters.Obra_pven, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        ' The object returned is freshly created, so an Is comparison with a reference
		        ' from an earlier read of Obra_pven gives False even though both filter the same
		        ' column.
		        Return where
               End Get
           End Property

           Public ReadOnly Property NumPptCliente_pven() As WhereParameter
               Get
                   ' Reading this inside a loop adds one filter per pass: three passes leave three
                   ' Equal filters on NumPptCliente_pven in the query, each a distinct
                   ' WhereParameter.
                   Dim where As WhereParameter = New WhereParameter("NumPptCliente_pven", Parameters.NumPptCliente_pven, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        Return where
               End Get
           End Property

           Public ReadOnly Property CodPesVendedor_pven() As WhereParameter
               Get
                   ' Nothing is remembered between reads in this class; unlike WhereClause, it
                   ' holds no backing field for CodPesVendedor_pven, so there is no Nothing check
                   ' to stop a second registration.
                   Dim where As WhereParameter = New WhereParameter("CodPesVendedor_pven", Parameters.CodPesVendedor_pven, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        Return where
               End Get
           End Property

           Public ReadOnly Property ValorTot_pven() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter("ValorTot_pven", Parameters.ValorTot_pven, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        Return where
               End Get
           End Property

           Public ReadOnly Property Juros_pven() As WhereParameter
               Get
                   ' Juros_pven and Multa_pven are built the same way, so a caller reading both
                   ' gets two separate Equal filters in the query, one per column.
                   Dim where As WhereParameter = New WhereParameter("Juros_pven", Parameters.Juros_pven, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        Return where
               End Get
           End Property

           Public ReadOnly Property Multa_pven() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter("Multa_pven", Parameters.Multa_pven, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        Return where
               End Get
           End Property

           Public ReadOnly Property Desconto_pven() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter("Desconto_pven", Parameters.Desconto_pven, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        Return where
               End Get
           End Property

           Public ReadOnly Property Acrescimo_pven() As WhereParameter
               Get
                   ' The clause must already have its entity when this runs, because
                   ' _clause._entity.Query is dereferenced with no check before the filter can be
                   ' added.
                   Dim where As WhereParameter = New WhereParameter("Acrescimo_pven", Parameters.Acrescimo_pven, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        Return where
               End Get
           End Property

           Public ReadOnly Property Periodo_pven() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter("Periodo_pven", Parameters.Periodo_pven, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        Return where
               End Get
           End Property

           Public ReadOnly Property UsrCad_pven() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter("UsrCad_pven", Parameters.UsrCad_pven, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        Return where
               End Get
           End Property

           Public ReadOnly Property DataCad_pven() As WhereParameter
               Get
                   ' DataCad_pven is the last column this class builds; each of its columns,
                   ' NumProp_pven through DataCad_pven, has a backing field that WhereClauseReset
                   ' clears.
                   Dim where As WhereParameter = New WhereParameter("DataCad_pven", Parameters.DataCad_pven, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		        Return where
               End Get
           End Property

	End Class
#End Region	

	#Region "Where Clause"
	''' <summary>
	''' The cached properties of WhereClause call TearOff only while the backing field is
	''' Nothing. The first read adds one filter to the query. Later reads return that same
	''' object and add nothing, so reading JurContrato_pven several times still yields a single
	''' filter until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property JurContrato_pven() As WhereParameter 
		Get
			' This Nothing check is the only guard against adding the filter twice. Assigning
			' the field from anywhere else would skip the query registration the tear-off
			' performs.
			If _JurContrato_pven_W Is Nothing Then
				' Every cached property below repeats this lazy pattern with its own backing
				' field, and each backing field must also be cleared in WhereClauseReset.
				_JurContrato_pven_W = TearOff.JurContrato_pven
			End If
			' Two callers reading JurContrato_pven between resets receive the same WhereParameter
			' reference, not two filters.
			Return _JurContrato_pven_W
		End Get
	End Property
	
	Public ReadOnly Property Adiantamento_pven() As WhereParameter 
		Get
			' The Nothing check and the assignment run without a lock, so the
			' one-filter-per-column rule holds only while a clause is read from one thread at a
			' time.
			If _Adiantamento_pven_W Is Nothing Then
				_Adiantamento_pven_W = TearOff.Adiantamento_pven
			End If
			Return _Adiantamento_pven_W
		End Get
	End Property
	
	Public ReadOnly Property ReajusteAnual_pven() As WhereParameter 
		Get
			If _ReajusteAnual_pven_W Is Nothing Then
				_ReajusteAnual_pven_W = TearOff.ReajusteAnual_pven
			End If
			' Returning the field rather than the tear-off result keeps the reference stable
			' across reads until a reset.
			Return _ReajusteAnual_pven_W
		End Get
	End Property
	
	Public ReadOnly Property GerarResiduo_pven() As WhereParameter 
		Get
			If _GerarResiduo_pven_W Is Nothing Then
				_GerarResiduo_pven_W = TearOff.GerarResiduo_pven
			End If
			Return _GerarResiduo_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CarenciaAtraso_pven() As WhereParameter 
		Get
			If _CarenciaAtraso_pven_W Is Nothing Then
				_CarenciaAtraso_pven_W = TearOff.CarenciaAtraso_pven
			End If
			Return _CarenciaAtraso_pven_W
		End Get
	End Property
	
	Public ReadOnly Property RetroagirIdx_pven() As WhereParameter 
		Get
			If _RetroagirIdx_pven_W Is Nothing Then
				_RetroagirIdx_pven_W = TearOff.RetroagirIdx_pven
			End If
			Return _RetroagirIdx_pven_W
		End Get
	End Property
	
	Public ReadOnly Property DataBaseResiduo_pven() As WhereParameter 
		Get
			If _DataBaseResiduo_pven_W Is Nothing Then
				_DataBaseResiduo_pven_W = TearOff.DataBaseResiduo_pven
			End If
			Return _DataBaseResiduo_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CorrecaoAtr_pven() As WhereParameter 
		Get
			If _CorrecaoAtr_pven_W Is Nothing Then
				_CorrecaoAtr_pven_W = TearOff.CorrecaoAtr_pven
			End If
			Return _CorrecaoAtr_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CorrecaoProRata_pven() As WhereParameter 
		Get
			If _CorrecaoProRata_pven_W Is Nothing Then
				_CorrecaoProRata_pven_W = TearOff.CorrecaoProRata_pven
			End If
			' Reading CorrecaoProRata_pven and CorrecaoAtr_pven adds at most one filter per column
			' between resets, because each property guards its own field and never the other's.
			Return _CorrecaoProRata_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CobrarTaxaBol_pven() As WhereParameter 
		Get
			If _CobrarTaxaBol_pven_W Is Nothing Then
				_CobrarTaxaBol_pven_W = TearOff.CobrarTaxaBol_pven
			End If
			Return _CobrarTaxaBol_pven_W
		End Get
	End Property
	
	Public ReadOnly Property ValProvisaoCurto_pven() As WhereParameter 
		Get
			If _ValProvisaoCurto_pven_W Is Nothing Then
				_ValProvisaoCurto_pven_W = TearOff.ValProvisaoCurto_pven
			End If
			' ValProvisaoCurto_pven and ValProvisaoLongo_pven keep separate fields, so reading one
			' fills only its own cache and leaves the other's field at Nothing.
			Return _ValProvisaoCurto_pven_W
		End Get
	End Property
	
	Public ReadOnly Property ValProvisaoLongo_pven() As WhereParameter 
		Get
			If _ValProvisaoLongo_pven_W Is Nothing Then
				_ValProvisaoLongo_pven_W = TearOff.ValProvisaoLongo_pven
			End If
			Return _ValProvisaoLongo_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CarenciaAtrasoCorrecao_pven() As WhereParameter 
		Get
			If _CarenciaAtrasoCorrecao_pven_W Is Nothing Then
				_CarenciaAtrasoCorrecao_pven_W = TearOff.CarenciaAtrasoCorrecao_pven
			End If
			Return _CarenciaAtrasoCorrecao_pven_W
		End Get
	End Property
	
	Public ReadOnly Property AntecipaCorrecao_pven() As WhereParameter 
		Get
			If _AntecipaCorrecao_pven_W Is Nothing Then
				_AntecipaCorrecao_pven_W = TearOff.AntecipaCorrecao_pven
			End If
			Return _AntecipaCorrecao_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CobrarJurosRecPosChave_pven() As WhereParameter 
		Get
			If _CobrarJurosRecPosChave_pven_W Is Nothing Then
				_CobrarJurosRecPosChave_pven_W = TearOff.CobrarJurosRecPosChave_pven
			End If
			Return _CobrarJurosRecPosChave_pven_W
		End Get
	End Property
	
	Public ReadOnly Property TipoVenda_pven() As WhereParameter 
		Get
			If _TipoVenda_pven_W Is Nothing Then
				' The tear-off is reached only on the Nothing branch, so whatever it registers for
				' TipoVenda_pven is registered once between resets.
				_TipoVenda_pven_W = TearOff.TipoVenda_pven
			End If
			Return _TipoVenda_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CodDvg_pven() As WhereParameter 
		Get
			If _CodDvg_pven_W Is Nothing Then
				_CodDvg_pven_W = TearOff.CodDvg_pven
			End If
			Return _CodDvg_pven_W
		End Get
	End Property
	
	Public ReadOnly Property NumFin_pven() As WhereParameter 
		Get
			If _NumFin_pven_W Is Nothing Then
				_NumFin_pven_W = TearOff.NumFin_pven
			End If
			Return _NumFin_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CodHrq_pven() As WhereParameter 
		Get
			If _CodHrq_pven_W Is Nothing Then
				_CodHrq_pven_W = TearOff.CodHrq_pven
			End If
			Return _CodHrq_pven_W
		End Get
	End Property
	
	Public ReadOnly Property NumComissao_pven() As WhereParameter 
		Get
			If _NumComissao_pven_W Is Nothing Then
				_NumComissao_pven_W = TearOff.NumComissao_pven
			End If
			Return _NumComissao_pven_W
		End Get
	End Property
	
	Public ReadOnly Property Obs_pven() As WhereParameter 
		Get
			' Trace: read Obs_pven (one filter added), read it again (none added, same object),
			' call WhereClauseReset (query flushed, field Nothing), read once more (one new
			' filter), leaving exactly one Obs_pven filter in the query.
			If _Obs_pven_W Is Nothing Then
				_Obs_pven_W = TearOff.Obs_pven
			End If
			Return _Obs_pven_W
		End Get
	End Property
	
	Public ReadOnly Property MultaFracionada_pven() As WhereParameter 
		Get
			If _MultaFracionada_pven_W Is Nothing Then
				_MultaFracionada_pven_W = TearOff.MultaFracionada_pven
			End If
			Return _MultaFracionada_pven_W
		End Get
	End Property
	
	Public ReadOnly Property AntecipaJurosLinear_pven() As WhereParameter 
		Get
			If _AntecipaJurosLinear_pven_W Is Nothing Then
				_AntecipaJurosLinear_pven_W = TearOff.AntecipaJurosLinear_pven
			End If
			Return _AntecipaJurosLinear_pven_W
		End Get
	End Property
	
	Public ReadOnly Property PeriodoMesReajuste_pven() As WhereParameter 
		Get
			If _PeriodoMesReajuste_pven_W Is Nothing Then
				_PeriodoMesReajuste_pven_W = TearOff.PeriodoMesReajuste_pven
			End If
			Return _PeriodoMesReajuste_pven_W
		End Get
	End Property
	
	Public ReadOnly Property DataProposta_pven() As WhereParameter 
		Get
			If _DataProposta_pven_W Is Nothing Then
				_DataProposta_pven_W = TearOff.DataProposta_pven
			End If
			' Between resets, this returns the parameter built on the first read, even if that
			' read was made while building an earlier query on the same entity.
			Return _DataProposta_pven_W
		End Get
	End Property
	
	Public ReadOnly Property ZerarCorrecaoNegativa_pven() As WhereParameter 
		Get
			If _ZerarCorrecaoNegativa_pven_W Is Nothing Then
				_ZerarCorrecaoNegativa_pven_W = TearOff.ZerarCorrecaoNegativa_pven
			End If
			Return _ZerarCorrecaoNegativa_pven_W
		End Get
	End Property
	
	Public ReadOnly Property JuroAtrasoMensal_pven() As WhereParameter 
		Get
			If _JuroAtrasoMensal_pven_W Is Nothing Then
				_JuroAtrasoMensal_pven_W = TearOff.JuroAtrasoMensal_pven
			End If
			Return _JuroAtrasoMensal_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CorrecaoCrescente_pven() As WhereParameter 
		Get
			If _CorrecaoCrescente_pven_W Is Nothing Then
				_CorrecaoCrescente_pven_W = TearOff.CorrecaoCrescente_pven
			End If
			Return _CorrecaoCrescente_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CorrecaoAtrasoPerson_pven() As WhereParameter 
		Get
			If _CorrecaoAtrasoPerson_pven_W Is Nothing Then
				_CorrecaoAtrasoPerson_pven_W = TearOff.CorrecaoAtrasoPerson_pven
			End If
			Return _CorrecaoAtrasoPerson_pven_W
		End Get
	End Property
	
	Public ReadOnly Property JurosAnual_pven() As WhereParameter 
		Get
			If _JurosAnual_pven_W Is Nothing Then
				_JurosAnual_pven_W = TearOff.JurosAnual_pven
			End If
			Return _JurosAnual_pven_W
		End Get
	End Property
	
	Public ReadOnly Property PeriodoMesJuros_pven() As WhereParameter 
		Get
			If _PeriodoMesJuros_pven_W Is Nothing Then
				_PeriodoMesJuros_pven_W = TearOff.PeriodoMesJuros_pven
			End If
			Return _PeriodoMesJuros_pven_W
		End Get
	End Property
	
	Public ReadOnly Property AnteciparCorrecaoProxPer_pven() As WhereParameter 
		Get
			If _AnteciparCorrecaoProxPer_pven_W Is Nothing Then
				_AnteciparCorrecaoProxPer_pven_W = TearOff.AnteciparCorrecaoProxPer_pven
			End If
			Return _AnteciparCorrecaoProxPer_pven_W
		End Get
	End Property
	
	Public ReadOnly Property Anexos_pven() As WhereParameter 
		Get
			If _Anexos_pven_W Is Nothing Then
				_Anexos_pven_W = TearOff.Anexos_pven
			End If
			Return _Anexos_pven_W
		End Get
	End Property
	
	Public ReadOnly Property PorcOportunidade_pven() As WhereParameter 
		Get
			If _PorcOportunidade_pven_W Is Nothing Then
				_PorcOportunidade_pven_W = TearOff.PorcOportunidade_pven
			End If
			Return _PorcOportunidade_pven_W
		End Get
	End Property
	
	Public ReadOnly Property AteHabiteSe_pven() As WhereParameter 
		Get
			If _AteHabiteSe_pven_W Is Nothing Then
				_AteHabiteSe_pven_W = TearOff.AteHabiteSe_pven
			End If
			Return _AteHabiteSe_pven_W
		End Get
	End Property
	
	Public ReadOnly Property RET_pven() As WhereParameter 
		Get
			If _RET_pven_W Is Nothing Then
				_RET_pven_W = TearOff.RET_pven
			End If
			Return _RET_pven_W
		End Get
	End Property
	
	Public ReadOnly Property NumRet_pven() As WhereParameter 
		Get
			If _NumRet_pven_W Is Nothing Then
				_NumRet_pven_W = TearOff.NumRet_pven
			End If
			' In this file, the field behind NumRet_pven is set only by this getter and cleared
			' only by WhereClauseReset.
			Return _NumRet_pven_W
		End Get
	End Property
	
	Public ReadOnly Property NumCsf_pven() As WhereParameter 
		Get
			If _NumCsf_pven_W Is Nothing Then
				_NumCsf_pven_W = TearOff.NumCsf_pven
			End If
			Return _NumCsf_pven_W
		End Get
	End Property
	
	Public ReadOnly Property DataIniContrato_pven() As WhereParameter 
		Get
			If _DataIniContrato_pven_W Is Nothing Then
				_DataIniContrato_pven_W = TearOff.DataIniContrato_pven
			End If
			Return _DataIniContrato_pven_W
		End Get
	End Property
	
	Public ReadOnly Property DataFimContrato_pven() As WhereParameter 
		Get
			If _DataFimContrato_pven_W Is Nothing Then
				_DataFimContrato_pven_W = TearOff.DataFimContrato_pven
			End If
			' DataIniContrato_pven and DataFimContrato_pven are separate cached filters, so
			' reading only one of them adds a filter for that column alone.
			Return _DataFimContrato_pven_W
		End Get
	End Property
	
	Public ReadOnly Property TipoFianca_pven() As WhereParameter 
		Get
			If _TipoFianca_pven_W Is Nothing Then
				_TipoFianca_pven_W = TearOff.TipoFianca_pven
			End If
			Return _TipoFianca_pven_W
		End Get
	End Property
	
	Public ReadOnly Property Txt1Fianca_pven() As WhereParameter 
		Get
			If _Txt1Fianca_pven_W Is Nothing Then
				_Txt1Fianca_pven_W = TearOff.Txt1Fianca_pven
			End If
			Return _Txt1Fianca_pven_W
		End Get
	End Property
	
	Public ReadOnly Property Txt2Fianca_pven() As WhereParameter 
		Get
			If _Txt2Fianca_pven_W Is Nothing Then
				_Txt2Fianca_pven_W = TearOff.Txt2Fianca_pven
			End If
			Return _Txt2Fianca_pven_W
		End Get
	End Property
	
	Public ReadOnly Property Txt3Fianca_pven() As WhereParameter 
		Get
			If _Txt3Fianca_pven_W Is Nothing Then
				_Txt3Fianca_pven_W = TearOff.Txt3Fianca_pven
			End If
			Return _Txt3Fianca_pven_W
		End Get
	End Property
	
	Public ReadOnly Property DataFianca_pven() As WhereParameter 
		Get
			If _DataFianca_pven_W Is Nothing Then
				_DataFianca_pven_W = TearOff.DataFianca_pven
			End If
			Return _DataFianca_pven_W
		End Get
	End Property
	
	Public ReadOnly Property ValFianca_pven() As WhereParameter 
		Get
			If _ValFianca_pven_W Is Nothing Then
				_ValFianca_pven_W = TearOff.ValFianca_pven
			End If
			Return _ValFianca_pven_W
		End Get
	End Property
	
	Public ReadOnly Property NomeSegIncendio_pven() As WhereParameter 
		Get
			If _NomeSegIncendio_pven_W Is Nothing Then
				_NomeSegIncendio_pven_W = TearOff.NomeSegIncendio_pven
			End If
			Return _NomeSegIncendio_pven_W
		End Get
	End Property
	
	Public ReadOnly Property ApoliceSegIncendio_pven() As WhereParameter 
		Get
			If _ApoliceSegIncendio_pven_W Is Nothing Then
				_ApoliceSegIncendio_pven_W = TearOff.ApoliceSegIncendio_pven
			End If
			Return _ApoliceSegIncendio_pven_W
		End Get
	End Property
	
	Public ReadOnly Property ValSegIncendio_pven() As WhereParameter 
		Get
			If _ValSegIncendio_pven_W Is Nothing Then
				_ValSegIncendio_pven_W = TearOff.ValSegIncendio_pven
			End If
			Return _ValSegIncendio_pven_W
		End Get
	End Property
	
	Public ReadOnly Property DataVencSegIncendio_pven() As WhereParameter 
		Get
			If _DataVencSegIncendio_pven_W Is Nothing Then
				_DataVencSegIncendio_pven_W = TearOff.DataVencSegIncendio_pven
			End If
			' Each cached property returns its field whether or not the query still holds that
			' parameter; the field alone decides, so only WhereClauseReset keeps the two in step.
			Return _DataVencSegIncendio_pven_W
		End Get
	End Property
	
	Public ReadOnly Property ContratoCEF_pven() As WhereParameter 
		Get
			If _ContratoCEF_pven_W Is Nothing Then
				_ContratoCEF_pven_W = TearOff.ContratoCEF_pven
			End If
			Return _ContratoCEF_pven_W
		End Get
	End Property
	
	Public ReadOnly Property HistLanc_pven() As WhereParameter 
		Get
			If _HistLanc_pven_W Is Nothing Then
				_HistLanc_pven_W = TearOff.HistLanc_pven
			End If
			' HistLanc_pven, HistLancRec_pven and HistLancJurosCorrecao_pven are three independent
			' filters; reading all three between resets adds three, one per column.
			Return _HistLanc_pven_W
		End Get
	End Property
	
	Public ReadOnly Property HistLancRec_pven() As WhereParameter 
		Get
			If _HistLancRec_pven_W Is Nothing Then
				_HistLancRec_pven_W = TearOff.HistLancRec_pven
			End If
			Return _HistLancRec_pven_W
		End Get
	End Property
	
	Public ReadOnly Property HistLancJurosCorrecao_pven() As WhereParameter 
		Get
			If _HistLancJurosCorrecao_pven_W Is Nothing Then
				_HistLancJurosCorrecao_pven_W = TearOff.HistLancJurosCorrecao_pven
			End If
			Return _HistLancJurosCorrecao_pven_W
		End Get
	End Property
	
	Public ReadOnly Property SPEDPisCofins_pven() As WhereParameter 
		Get
			If _SPEDPisCofins_pven_W Is Nothing Then
				_SPEDPisCofins_pven_W = TearOff.SPEDPisCofins_pven
			End If
			Return _SPEDPisCofins_pven_W
		End Get
	End Property
	
	Public ReadOnly Property Atividade_pven() As WhereParameter 
		Get
			If _Atividade_pven_W Is Nothing Then
				_Atividade_pven_W = TearOff.Atividade_pven
			End If
			Return _Atividade_pven_W
		End Get
	End Property
	
	Public ReadOnly Property DiaRepasse_pven() As WhereParameter 
		Get
			If _DiaRepasse_pven_W Is Nothing Then
				_DiaRepasse_pven_W = TearOff.DiaRepasse_pven
			End If
			Return _DiaRepasse_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CobrarImposto_pven() As WhereParameter 
		Get
			If _CobrarImposto_pven_W Is Nothing Then
				_CobrarImposto_pven_W = TearOff.CobrarImposto_pven
			End If
			Return _CobrarImposto_pven_W
		End Get
	End Property
	
	Public ReadOnly Property CobrarTaxaAdm_pven() As WhereParameter 
		Get
			If _CobrarTaxaAdm_pven_W Is Nothing Then
				_CobrarTaxaAdm_pven_W = TearOff.CobrarTaxaAdm_pven
			End If
			Return _CobrarTaxaAdm_pven_W
		End Get
	End Property
	
	Public ReadOnly Property NumPcb_pven() As WhereParameter 
		Get
			If _NumPcb_pven_W Is Nothing Then
				_NumPcb_pven_W = TearOff.NumPcb_pven
			End If
			Return _NumPcb_pven_W
		End Get
	End Property
	
	Public ReadOnly Property UtilizarDescUltimaParc_pven() As WhereParameter 
		Get
			If _UtilizarDescUltimaParc_pven_W Is Nothing Then
				_UtilizarDescUltimaParc_pven_W = TearOff.UtilizarDescUltimaParc_pven
			End If
			Return _UtilizarDescUltimaParc_pven_W
		End Get
	End Property
	
	Public ReadOnly Property TipoContrato_pven() As WhereParameter 
		Get
			If _TipoContrato_pven_W Is Nothing Then
				_TipoContrato_pven_W = TearOff.TipoContrato_pven
			End If
			Return _TipoContrato_pven_W
		End Get
	End Property
	
	Public ReadOnly Property MetodoAmortizacao_pven() As WhereParameter 
		Get
			If _MetodoAmortizacao_pven_W Is Nothing Then
				_MetodoAmortizacao_pven_W = TearOff.MetodoAmortizacao_pven
			End If
			Return _MetodoAmortizacao_pven_W
		End Get
	End Property
	
	Public ReadOnly Property IndicPrecoPreObra_pven() As WhereParameter 
		Get
			If _IndicPrecoPreObra_pven_W Is Nothing Then
				_IndicPrecoPreObra_pven_W = TearOff.IndicPrecoPreObra_pven
			End If
			Return _IndicPrecoPreObra_pven_W
		End Get
	End Property
	
	Public ReadOnly Property IndicePrecoPosObra_pven() As WhereParameter 
		Get
			If _IndicePrecoPosObra_pven_W Is Nothing Then
				_IndicePrecoPosObra_pven_W = TearOff.IndicePrecoPosObra_pven
			End If
			' The names IndicPrecoPreObra_pven and IndicePrecoPosObra_pven are spelled
			' differently, and each property calls the tear-off member and uses the field that
			' match its own spelling.
			Return _IndicePrecoPosObra_pven_W
		End Get
	End Property
	
	Public ReadOnly Property JurosAnualPercent_pven() As WhereParameter 
		Get
			If _JurosAnualPercent_pven_W Is Nothing Then
				_JurosAnualPercent_pven_W = TearOff.JurosAnualPercent_pven
			End If
			Return _JurosAnualPercent_pven_W
		End Get
	End Property
	
	Public ReadOnly Property AplicacaoJuros_pven() As WhereParameter 
		Get
			If _AplicacaoJuros_pven_W Is Nothing Then
				_AplicacaoJuros_pven_W = TearOff.AplicacaoJuros_pven
			End If
			Return _AplicacaoJuros_pven_W
		End Get
	End Property
	
	Public ReadOnly Property TermoReserva_pven() As WhereParameter 
		Get
			If _TermoReserva_pven_W Is Nothing Then
				_TermoReserva_pven_W = TearOff.TermoReserva_pven
			End If
			' TermoReserva_pven is the last cached property; a property added after it needs the
			' same three parts: a backing field, this lazy getter and a line in WhereClauseReset.
			Return _TermoReserva_pven_W
		End Get
	End Property
	
	''' <summary>
	''' Clears every filter at once: each cached backing field goes back to Nothing and the
	''' query drops its where parameters. Both halves are needed. Flushing alone would leave
	''' cached objects that are no longer in the query, and a later read would return one
	''' without adding it again, so that filter would silently not apply. Clearing the fields
	''' alone would leave the old filters in the query, and the next read would add a duplicate.
	''' </summary>
	Public Sub WhereClauseReset()

		' A field set to Nothing here makes its next property read go through TearOff again,
		' which adds a fresh parameter to the now empty query.
		_NumProp_pven_W = Nothing
		' Assignments here are independent of each other, so their order does not matter as long
		' as every backing field appears once before the flush.
		_Empresa_pven_W = Nothing
		_Obra_pven_W = Nothing
		_NumPptCliente_pven_W = Nothing
		' NumProp_pven through DataCad_pven follow the columns TearOffWhereParameter builds in
		' this file, in the same order.
		_CodPesVendedor_pven_W = Nothing
		_ValorTot_pven_W = Nothing
		_Juros_pven_W = Nothing
		_Multa_pven_W = Nothing
		_Desconto_pven_W = Nothing
		_Acrescimo_pven_W = Nothing
		_Periodo_pven_W = Nothing
		_UsrCad_pven_W = Nothing
		_DataCad_pven_W = Nothing
		' The reset also clears backing fields whose properties are declared elsewhere in this
		' partial class. A new cached property needs its field added to this list, or it will
		' survive a reset.
		_UsrAprov_pven_W = Nothing
		_DataAprov_pven_W = Nothing
		_UsrCancel_pven_W = Nothing
		_DataCancel_pven_W = Nothing
		_UsrConf_pven_W = Nothing
		_DataConf_pven_W = Nothing
		_StatusAprov_pven_W = Nothing
		_Status_pven_W = Nothing
		_PlanoIndexador_pven_W = Nothing
		' From here to the end, the fields follow the declaration order of the cached properties
		' in this file, one field per property, so the two lists can be checked against each other
		' line by line.
		_JurContrato_pven_W = Nothing
		_Adiantamento_pven_W = Nothing
		_ReajusteAnual_pven_W = Nothing
		_GerarResiduo_pven_W = Nothing
		_CarenciaAtraso_pven_W = Nothing
		_RetroagirIdx_pven_W = Nothing
		_DataBaseResiduo_pven_W = Nothing
		_CorrecaoAtr_pven_W = Nothing
		_CorrecaoProRata_pven_W = Nothing
		_CobrarTaxaBol_pven_W = Nothing
		_ValProvisaoCurto_pven_W = Nothing
		_ValProvisaoLongo_pven_W = Nothing
		_CarenciaAtrasoCorrecao_pven_W = Nothing
		_AntecipaCorrecao_pven_W = Nothing
		_CobrarJurosRecPosChave_pven_W = Nothing
		_TipoVenda_pven_W = Nothing
		_CodDvg_pven_W = Nothing
		_NumFin_pven_W = Nothing
		_CodHrq_pven_W = Nothing
		_NumComissao_pven_W = Nothing
		_Obs_pven_W = Nothing
		_MultaFracionada_pven_W = Nothing
		_AntecipaJurosLinear_pven_W = Nothing
		_PeriodoMesReajuste_pven_W = Nothing
		_DataProposta_pven_W = Nothing
		_ZerarCorrecaoNegativa_pven_W = Nothing
		_JuroAtrasoMensal_pven_W = Nothing
		_CorrecaoCrescente_pven_W = Nothing
		_CorrecaoAtrasoPerson_pven_W = Nothing
		_JurosAnual_pven_W = Nothing
		_PeriodoMesJuros_pven_W = Nothing
		_AnteciparCorrecaoProxPer_pven_W = Nothing
		_Anexos_pven_W = Nothing
		_PorcOportunidade_pven_W = Nothing
		_AteHabiteSe_pven_W = Nothing
		_RET_pven_W = Nothing
		_NumRet_pven_W = Nothing
		_NumCsf_pven_W = Nothing
		' Each field is cleared without checking its current value, so the reset costs the same
		' whether one filter or every filter was in use.
		_DataIniContrato_pven_W = Nothing
		_DataFimContrato_pven_W = Nothing
		_TipoFianca_pven_W = Nothing
		_Txt1Fianca_pven_W = Nothing
		_Txt2Fianca_pven_W = Nothing
		_Txt3Fianca_pven_W = Nothing
		_DataFianca_pven_W = Nothing
		_ValFianca_pven_W = Nothing
		_NomeSegIncendio_pven_W = Nothing
		_ApoliceSegIncendio_pven_W = Nothing
		_ValSegIncendio_pven_W = Nothing
		_DataVencSegIncendio_pven_W = Nothing
		' A field left off this list keeps its parameter through the flush: had
		' _ContratoCEF_pven_W been skipped, reading ContratoCEF_pven after a reset would return
		' the old object, and the flushed query would have no ContratoCEF_pven filter.
		_ContratoCEF_pven_W = Nothing
		_HistLanc_pven_W = Nothing
		_HistLancRec_pven_W = Nothing
		_HistLancJurosCorrecao_pven_W = Nothing
		_SPEDPisCofins_pven_W = Nothing
		_Atividade_pven_W = Nothing
		_DiaRepasse_pven_W = Nothing
		_CobrarImposto_pven_W = Nothing
		_CobrarTaxaAdm_pven_W = Nothing
		_NumPcb_pven_W = Nothing
		_UtilizarDescUltimaParc_pven_W = Nothing
		_TipoContrato_pven_W = Nothing
		_MetodoAmortizacao_pven_W = Nothing
		_IndicPrecoPreObra_pven_W = Nothing
		_IndicePrecoPosObra_pven_W = Nothing
		_JurosAnualPercent_pven_W = Nothing
		_AplicacaoJuros_pven_W = Nothing
		' Clearing a field that is already Nothing changes nothing, so these assignments do no
		' harm on a clause that was never read or was just reset.
		_TermoReserva_pven_W = Nothing
		' The flush runs after all fields are cleared, so no cached reference to a flushed
		' parameter is left behind once this Sub returns.
		Me._entity.Query.FlushWhereParameters()

	End Sub

	#End Region	

End Class
#End Region

End Class
