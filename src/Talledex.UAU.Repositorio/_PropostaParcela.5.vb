' Builds equality filters and aggregate column selections for the entity's query, with one
' accessor per column. TearOffWhereParameter creates a new WhereParameter on every read, pairing a
' column name with the matching Parameters entry and an Equal operand, and registers it with the
' entity's Query under its QuerySource. WhereClause and AggregateClause sit in front of their
' tear-offs and keep the first parameter each column produces in a per-column field, so repeated
' reads reuse one object instead of adding another entry. WhereClauseReset clears the cached where
' fields and flushes the query's where parameters in one step, so the next read starts a fresh
' filter set. Each AggregateClause builds its own aggregate tear-off lazily, passing itself in.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports System.Xml.Serialization

Partial Public MustInherit Class _PropostaParcela
	Inherits SqlClientEntity

#Region "Where Clauses"
	Partial Public Class WhereClause

#Region "WhereParameter TearOff's"
''' <summary>
''' Tear-off that creates where parameters without caching, so each property read adds one more
''' Equal filter to the query. Callers normally reach it through the caching properties of
''' WhereClause. ComVisible(False) keeps it from being exposed to COM clients.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TearOffWhereParameter

	''' <summary>
	''' The owning clause. Its entity supplies both the Query that receives each new parameter and
	''' the QuerySource it is registered under.
	''' </summary>
	Private _clause As WhereClause

	''' <summary>
	''' Binds the tear-off to one clause, so every parameter it makes goes into that clause's entity
	''' query.
	''' </summary>
	Public Sub New(ByVal clause As WhereClause)
		Me._clause = clause
	End Sub

	''' <summary>
	''' Each read builds a fresh WhereParameter for the named column and adds it to the query before
	''' returning it. Reading twice registers two filters on the same column: the first read gives
	''' P1, the second gives P2, and the query then holds both.
	''' </summary>
	Public ReadOnly Property NumProp_ppar() As WhereParameter
		Get
			' The column name is a string literal, so renaming the property leaves the filtered
			' column unchanged; the literal and the Parameters member have to be kept in step by
			' hand.
			Dim where As WhereParameter = New WhereParameter("NumProp_ppar", Parameters.NumProp_ppar, WhereParameter.Operand.Equal)
			' Registration happens at read time, before the caller ever sees the returned
			' parameter.
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			' The returned parameter is the same object that was just passed to AddWhereParemeter.
			Return where
		End Get
	End Property


	Public ReadOnly Property NumParc_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("NumParc_ppar", Parameters.NumParc_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	''' <summary>
	''' This literal and its Parameters member use the mixed case Tipo_pPar, unlike the _ppar suffix
	''' on the other columns. They are matched here exactly as written.
	''' </summary>
	Public ReadOnly Property Tipo_pPar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Tipo_pPar", Parameters.Tipo_pPar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property NumParcGer_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("NumParcGer_ppar", Parameters.NumParcGer_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property Data_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Data_ppar", Parameters.Data_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property Valor_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Valor_ppar", Parameters.Valor_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property Origem_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Origem_ppar", Parameters.Origem_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property JurosParc_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("JurosParc_ppar", Parameters.JurosParc_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property CodTv_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CodTv_ppar", Parameters.CodTv_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property CodIdx_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CodIdx_ppar", Parameters.CodIdx_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property AmortParc_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("AmortParc_ppar", Parameters.AmortParc_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property BeginEndParc_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("BeginEndParc_ppar", Parameters.BeginEndParc_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property DataIdxParc_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("DataIdxParc_ppar", Parameters.DataIdxParc_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property DataJurParc_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("DataJurParc_ppar", Parameters.DataJurParc_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	''' <summary>
	''' Like every tear-off property, reading this one changes the query. Reading it only to inspect
	''' it still adds a filter.
	''' </summary>
	Public ReadOnly Property TotParc_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("TotParc_ppar", Parameters.TotParc_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property DataParc_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("DataParc_ppar", Parameters.DataParc_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property GrupoIdx_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("GrupoIdx_ppar", Parameters.GrupoIdx_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property GrupoParc_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("GrupoParc_ppar", Parameters.GrupoParc_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property CobrarMulta_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CobrarMulta_ppar", Parameters.CobrarMulta_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property CobrarJurosAtr_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CobrarJurosAtr_ppar", Parameters.CobrarJurosAtr_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property CobrarImposto_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CobrarImposto_ppar", Parameters.CobrarImposto_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property CobrarCPMF_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CobrarCPMF_ppar", Parameters.CobrarCPMF_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	''' <summary>
	''' TotParcGrupo_ppar is a separate column from TotParc_ppar above; the two literals differ only
	''' by the Grupo part.
	''' </summary>
	Public ReadOnly Property TotParcGrupo_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("TotParcGrupo_ppar", Parameters.TotParcGrupo_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property DtJurosComJuros_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("DtJurosComJuros_ppar", Parameters.DtJurosComJuros_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property DataIniPeriodoAluguel_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("DataIniPeriodoAluguel_ppar", Parameters.DataIniPeriodoAluguel_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property DataSegJuros_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("DataSegJuros_ppar", Parameters.DataSegJuros_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property PorcSegJuros_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("PorcSegJuros_ppar", Parameters.PorcSegJuros_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property CarenciaAtraso_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CarenciaAtraso_ppar", Parameters.CarenciaAtraso_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property CarenciaAtrasoCorrecao_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CarenciaAtrasoCorrecao_ppar", Parameters.CarenciaAtrasoCorrecao_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property CobrarJurosProRata_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CobrarJurosProRata_ppar", Parameters.CobrarJurosProRata_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CobrarJurosProRataPrimeiroMes_ppar", Parameters.CobrarJurosProRataPrimeiroMes_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Follows the same create-and-register pattern. WhereClause caches its result through its own
	''' CobrarTaxaAdm_ppar property further down.
	''' </summary>
	Public ReadOnly Property CobrarTaxaAdm_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CobrarTaxaAdm_ppar", Parameters.CobrarTaxaAdm_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Last tear-off column. Its result is cached by WhereClause.NumMdrPreferencial_ppar.
	''' </summary>
	Public ReadOnly Property NumMdrPreferencial_ppar() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("NumMdrPreferencial_ppar", Parameters.NumMdrPreferencial_ppar, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

End Class


#End Region	

	 ''' <summary>
	 ''' Cached accessor. The first read asks the tear-off, which registers a new filter, and stores
	 ''' the result; later reads return the stored parameter. The query therefore holds one filter
	 ''' for this column however often the property is read.
	 ''' </summary>
	 Public ReadOnly Property CobrarTaxaAdm_ppar() As WhereParameter 
		 Get
			 ' The field is Nothing either because the property was never read or because
			 ' WhereClauseReset cleared it. Both cases lead to a new registration.
			 If _CobrarTaxaAdm_ppar_W Is Nothing Then
				 _CobrarTaxaAdm_ppar_W = TearOff.CobrarTaxaAdm_ppar
			 End If
			 ' Returning the stored object lets callers set values on the filter that is already
			 ' in the query.
			 Return _CobrarTaxaAdm_ppar_W
		 End Get
	 End Property

	 ''' <summary>
	 ''' Same caching as CobrarTaxaAdm_ppar. For example, the first read registers P1 and stores it,
	 ''' and a second read returns P1 with no new query entry.
	 ''' </summary>
	 Public ReadOnly Property NumMdrPreferencial_ppar() As WhereParameter 
		 Get
			 If _NumMdrPreferencial_ppar_W Is Nothing Then
				 _NumMdrPreferencial_ppar_W = TearOff.NumMdrPreferencial_ppar
			 End If
			 Return _NumMdrPreferencial_ppar_W
		 End Get
	 End Property

	 ''' <summary>
	 ''' Clears every cached where field and then flushes the query's where parameters, and both
	 ''' steps are needed. Clearing only the fields would let the next read register a second filter
	 ''' while the old one stayed in the query. Flushing only the query would leave the fields
	 ''' pointing at parameters that are no longer registered, so later reads would not add them
	 ''' back.
	 ''' </summary>
	 Public Sub WhereClauseReset()

		' Setting each field to Nothing sends the next read of its property back through the
		' tear-off.
		_NumProp_ppar_W = Nothing
		_NumParc_ppar_W = Nothing
		_Tipo_pPar_W = Nothing
		_NumParcGer_ppar_W = Nothing
		_Data_ppar_W = Nothing
		_Valor_ppar_W = Nothing
		_Origem_ppar_W = Nothing
		_JurosParc_ppar_W = Nothing
		_CodTv_ppar_W = Nothing
		_CodIdx_ppar_W = Nothing
		_AmortParc_ppar_W = Nothing
		_BeginEndParc_ppar_W = Nothing
		_DataIdxParc_ppar_W = Nothing
		_DataJurParc_ppar_W = Nothing
		_TotParc_ppar_W = Nothing
		_DataParc_ppar_W = Nothing
		_GrupoIdx_ppar_W = Nothing
		_GrupoParc_ppar_W = Nothing
		_CobrarMulta_ppar_W = Nothing
		_CobrarJurosAtr_ppar_W = Nothing
		_CobrarImposto_ppar_W = Nothing
		_CobrarCPMF_ppar_W = Nothing
		_TotParcGrupo_ppar_W = Nothing
		_DtJurosComJuros_ppar_W = Nothing
		_DataIniPeriodoAluguel_ppar_W = Nothing
		_DataSegJuros_ppar_W = Nothing
		_PorcSegJuros_ppar_W = Nothing
		_CarenciaAtraso_ppar_W = Nothing
		_CarenciaAtrasoCorrecao_ppar_W = Nothing
		_CobrarJurosProRata_ppar_W = Nothing
		_CobrarJurosProRataPrimeiroMes_ppar_W = Nothing
		_CobrarTaxaAdm_ppar_W = Nothing
		' A column added to WhereClause needs its cached field listed here too; otherwise its
		' stale parameter survives a reset.
		_NumMdrPreferencial_ppar_W = Nothing
		' Empties the where parameters held by the entity's query, so the filters registered
		' before the reset are dropped along with the cache.
		_entity.Query.FlushWhereParameters()
	 End Sub

End Class


#End Region	

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause
       ''' <summary>
       ''' One cache field per column, each starting as Nothing. A field holds the
       ''' AggregateParameter returned the first time its property is read.
       ''' </summary>
       Dim _NumProp_ppar_W As AggregateParameter = Nothing
       Dim _NumParc_ppar_W As AggregateParameter = Nothing
       Dim _Tipo_pPar_W As AggregateParameter = Nothing
       Dim _NumParcGer_ppar_W As AggregateParameter = Nothing
       Dim _Data_ppar_W As AggregateParameter = Nothing
       Dim _Valor_ppar_W As AggregateParameter = Nothing
       Dim _Origem_ppar_W As AggregateParameter = Nothing
       Dim _JurosParc_ppar_W As AggregateParameter = Nothing
       Dim _CodTv_ppar_W As AggregateParameter = Nothing
       Dim _CodIdx_ppar_W As AggregateParameter = Nothing
       Dim _AmortParc_ppar_W As AggregateParameter = Nothing
       Dim _BeginEndParc_ppar_W As AggregateParameter = Nothing
       Dim _DataIdxParc_ppar_W As AggregateParameter = Nothing
       Dim _DataJurParc_ppar_W As AggregateParameter = Nothing
       Dim _TotParc_ppar_W As AggregateParameter = Nothing
       Dim _DataParc_ppar_W As AggregateParameter = Nothing
       Dim _GrupoIdx_ppar_W As AggregateParameter = Nothing
       Dim _GrupoParc_ppar_W As AggregateParameter = Nothing
       Dim _CobrarMulta_ppar_W As AggregateParameter = Nothing
       Dim _CobrarJurosAtr_ppar_W As AggregateParameter = Nothing
       Dim _CobrarImposto_ppar_W As AggregateParameter = Nothing
       Dim _CobrarCPMF_ppar_W As AggregateParameter = Nothing
       Dim _TotParcGrupo_ppar_W As AggregateParameter = Nothing
       Dim _DtJurosComJuros_ppar_W As AggregateParameter = Nothing
       Dim _DataIniPeriodoAluguel_ppar_W As AggregateParameter = Nothing
       Dim _DataSegJuros_ppar_W As AggregateParameter = Nothing
       Dim _PorcSegJuros_ppar_W As AggregateParameter = Nothing
       Dim _CarenciaAtraso_ppar_W As AggregateParameter = Nothing
       Dim _CarenciaAtrasoCorrecao_ppar_W As AggregateParameter = Nothing
       Dim _CobrarJurosProRata_ppar_W As AggregateParameter = Nothing
       Dim _CobrarJurosProRataPrimeiroMes_ppar_W As AggregateParameter = Nothing

       Dim _CobrarTaxaAdm_ppar_W As AggregateParameter = Nothing
       Dim _NumMdrPreferencial_ppar_W As AggregateParameter = Nothing
       ''' <summary>
       ''' Entity passed in by the constructor. The tear-off is built from this clause rather than
       ''' from the entity directly.
       ''' </summary>
       Dim _entity As BusinessEntity
       
       ''' <summary>
       ''' Only stores the entity; no aggregate parameters are created until a property or TearOff
       ''' is read.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
       
	''' <summary>
	''' Created on the first use of TearOff and then shared by every aggregate property of this
	''' clause.
	''' </summary>
	Private _tearOff As TearOffAggregateParameter
       Public ReadOnly Property TearOff() As TearOffAggregateParameter
           Get
               ' Lazy creation builds the tear-off once per clause, so all the cached properties
               ' below go through the same instance.
               If _tearOff Is Nothing Then
                   _tearOff = new TearOffAggregateParameter(Me)
               End If

               Return _tearOff
           End Get
       End Property             

	''' <summary>
	''' Cached aggregate accessor. The first read takes the parameter from the tear-off and stores
	''' it, and later reads return that stored object, so asking for NumProp_ppar twice yields the
	''' same parameter.
	''' </summary>
	Public ReadOnly Property NumProp_ppar() As AggregateParameter 
		Get
			' The tear-off is consulted only while the field is still Nothing; afterwards it is
			' never read again for this column.
			If _NumProp_ppar_W Is Nothing Then
				_NumProp_ppar_W = TearOff.NumProp_ppar
			End If
			Return _NumProp_ppar_W
		End Get
	End Property

	Public ReadOnly Property NumParc_ppar() As AggregateParameter 
		Get
			If _NumParc_ppar_W Is Nothing Then
				_NumParc_ppar_W = TearOff.NumParc_ppar
			End If
			Return _NumParc_ppar_W
		End Get
	End Property

	''' <summary>
	''' Keeps the mixed-case name Tipo_pPar, matching the tear-off member it reads.
	''' </summary>
	Public ReadOnly Property Tipo_pPar() As AggregateParameter 
		Get
			If _Tipo_pPar_W Is Nothing Then
				_Tipo_pPar_W = TearOff.Tipo_pPar
			End If
			Return _Tipo_pPar_W
		End Get
	End Property

	Public ReadOnly Property NumParcGer_ppar() As AggregateParameter 
		Get
			If _NumParcGer_ppar_W Is Nothing Then
				_NumParcGer_ppar_W = TearOff.NumParcGer_ppar
			End If
			Return _NumParcGer_ppar_W
		End Get
	End Property

	Public ReadOnly Property Data_ppar() As AggregateParameter 
		Get
			If _Data_ppar_W Is Nothing Then
				_Data_ppar_W = TearOff.Data_ppar
			End If
			Return _Data_ppar_W
		End Get
	End Property

	Public ReadOnly Property Valor_ppar() As AggregateParameter 
		Get
			If _Valor_ppar_W Is Nothing Then
				_Valor_ppar_W = TearOff.Valor_ppar
			End If
			Return _Valor_ppar_W
		End Get
	End Property

	Public ReadOnly Property Origem_ppar() As AggregateParameter 
		Get
			If _Origem_ppar_W Is Nothing Then
				_Origem_ppar_W = TearOff.Origem_ppar
			End If
			Return _Origem_ppar_W
		End Get
	End Property

	''' <summary>
	''' Same pattern: one tear-off read per clause for JurosParc_ppar, with every later read served
	''' from the field.
	''' </summary>
	Public ReadOnly Property JurosParc_ppar() As AggregateParameter 
		Get
			If _JurosParc_ppar_W Is Nothing Then
				_JurosParc_ppar_W = TearOff.JurosParc_ppar
			End If
			Return _JurosParc_ppar_W
		End Get
	End Property

	Public ReadOnly Property CodTv_ppar() As AggregateParameter 
		Get
			If _CodTv_ppar_W Is Nothing Then
				_CodTv_ppar_W = TearOff.CodTv_ppar
			End If
			Return _CodTv_ppar_W
		End Get
	End Property

	Public ReadOnly Property CodIdx_ppar() As AggregateParameter 
		Get
			If _CodIdx_ppar_W Is Nothing Then
				_CodIdx_ppar_W = TearOff.CodIdx_ppar
			End If
			Return _CodIdx_ppar_W
		End Get
	End Property

	Public ReadOnly Property AmortParc_ppar() As AggregateParameter 
		Get
			If _AmortParc_ppar_W Is Nothing Then
				_AmortParc_ppar_W = TearOff.AmortParc_ppar
			End If
			Return _AmortParc_ppar_W
		End Get
	End Property

	Public ReadOnly Property BeginEndParc_ppar() As AggregateParameter 
		Get
			If _BeginEndParc_ppar_W Is Nothing Then
				_BeginEndParc_ppar_W = TearOff.BeginEndParc_ppar
			End If
			Return _BeginEndParc_ppar_W
		End Get
	End Property

	Public ReadOnly Property DataIdxParc_ppar() As AggregateParameter 
		Get
			If _DataIdxParc_ppar_W Is Nothing Then
				_DataIdxParc_ppar_W = TearOff.DataIdxParc_ppar
			End If
			Return _DataIdxParc_ppar_W
		End Get
	End Property

	Public ReadOnly Property DataJurParc_ppar() As AggregateParameter 
		Get
			If _DataJurParc_ppar_W Is Nothing Then
				_DataJurParc_ppar_W = TearOff.DataJurParc_ppar
			End If
			Return _DataJurParc_ppar_W
		End Get
	End Property

	''' <summary>
	''' The field keeps the first parameter, so any value or setting applied to it persists across
	''' reads of TotParc_ppar on this clause.
	''' </summary>
	Public ReadOnly Property TotParc_ppar() As AggregateParameter 
		Get
			If _TotParc_ppar_W Is Nothing Then
				_TotParc_ppar_W = TearOff.TotParc_ppar
			End If
			Return _TotParc_ppar_W
		End Get
	End Property

	Public ReadOnly Property DataParc_ppar() As AggregateParameter 
		Get
			If _DataParc_ppar_W Is Nothing Then
				_DataParc_ppar_W = TearOff.DataParc_ppar
			End If
			Return _DataParc_ppar_W
		End Get
	End Property

	Public ReadOnly Property GrupoIdx_ppar() As AggregateParameter 
		Get
			If _GrupoIdx_ppar_W Is Nothing Then
				_GrupoIdx_ppar_W = TearOff.GrupoIdx_ppar
			End If
			Return _GrupoIdx_ppar_W
		End Get
	End Property

	Public ReadOnly Property GrupoParc_ppar() As AggregateParameter 
		Get
			If _GrupoParc_ppar_W Is Nothing Then
				_GrupoParc_ppar_W = TearOff.GrupoParc_ppar
			End If
			Return _GrupoParc_ppar_W
		End Get
	End Property

	Public ReadOnly Property CobrarMulta_ppar() As AggregateParameter 
		Get
			If _CobrarMulta_ppar_W Is Nothing Then
				_CobrarMulta_ppar_W = TearOff.CobrarMulta_ppar
			End If
			Return _CobrarMulta_ppar_W
		End Get
	End Property

	Public ReadOnly Property CobrarJurosAtr_ppar() As AggregateParameter 
		Get
			If _CobrarJurosAtr_ppar_W Is Nothing Then
				_CobrarJurosAtr_ppar_W = TearOff.CobrarJurosAtr_ppar
			End If
			Return _CobrarJurosAtr_ppar_W
		End Get
	End Property

	Public ReadOnly Property CobrarImposto_ppar() As AggregateParameter 
		Get
			If _CobrarImposto_ppar_W Is Nothing Then
				_CobrarImposto_ppar_W = TearOff.CobrarImposto_ppar
			End If
			Return _CobrarImposto_ppar_W
		End Get
	End Property

	''' <summary>
	''' Caches the tear-off's CobrarCPMF_ppar parameter on the first read and returns that instance
	''' on each later read.
	''' </summary>
	Public ReadOnly Property CobrarCPMF_ppar() As AggregateParameter 
		Get
			If _CobrarCPMF_ppar_W Is Nothing Then
				_CobrarCPMF_ppar_W = TearOff.CobrarCPMF_ppar
			End If
			Return _CobrarCPMF_ppar_W
		End Get
	End Property

	Public ReadOnly Property TotParcGrupo_ppar() As AggregateParameter 
		Get
			If _TotParcGrupo_ppar_W Is Nothing Then
				_TotParcGrupo_ppar_W = TearOff.TotParcGrupo_ppar
			End If
			Return _TotParcGrupo_ppar_W
		End Get
	End Property

	Public ReadOnly Property DtJurosComJuros_ppar() As AggregateParameter 
		Get
			If _DtJurosComJuros_ppar_W Is Nothing Then
				_DtJurosComJuros_ppar_W = TearOff.DtJurosComJuros_ppar
			End If
			Return _DtJurosComJuros_ppar_W
		End Get
	End Property

	''' <summary>
	''' Follows the same pattern as the accessors above, reading the tear-off only while
	''' _DataIniPeriodoAluguel_ppar_W is Nothing.
	''' </summary>
	Public ReadOnly Property DataIniPeriodoAluguel_ppar() As AggregateParameter 
		Get
			If _DataIniPeriodoAluguel_ppar_W Is Nothing Then
				_DataIniPeriodoAluguel_ppar_W = TearOff.DataIniPeriodoAluguel_ppar
			End If
			Return _DataIniPeriodoAluguel_ppar_W
		End Get
	End Property

	End Class

#End Region	

End Class
