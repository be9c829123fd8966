' Extends the partial _VendasRecebidas entity with two query-building pieces: where-clause
' tear-off properties and an aggregate clause. Each where tear-off property, on every read, builds
' an equality WhereParameter for its column from the shared Parameters set, registers it on the
' owning entity's Query under that entity's QuerySource, and returns it so the caller can adjust
' it further. The aggregate clause keeps the entity it was built for and creates one
' TearOffAggregateParameter on first use. Each of its column properties fetches its
' AggregateParameter from that tear-off once and caches it, so aggregate reads return the same
' object while where reads add a new condition each time.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendasRecebidas
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

	
			''' <summary>
			''' Getter with side effects: every read creates a brand-new equality condition on
			''' ValProvisaoLongoCessao_vrec and appends it to the query, so reading the property
			''' twice leaves two separate WhereParameter objects registered rather than one shared
			''' instance.
			''' </summary>
			Public ReadOnly Property ValProvisaoLongoCessao_vrec() As WhereParameter
				Get
					' The column name string must match the name the Parameters entry was built
					' for; the operand starts as Equal, and the caller can change operand or value
					' on the returned object after the getter has run.
					Dim where As WhereParameter = New WhereParameter("ValProvisaoLongoCessao_vrec", Parameters.ValProvisaoLongoCessao_vrec, WhereParameter.Operand.Equal)
					' Registration happens before the return, so the condition is already part of
					' the entity's query even if the caller discards the result; it is tied to the
					' entity's current QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					' Returning the same object that was registered lets later changes by the
					' caller (value, operand) show up in the query that was just added to.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build-register-return pattern as the property above, for
			''' CapProvisaoCurtoBaixa_vrec; for example, two reads in one filtering session add two
			''' equality conditions on this column.
			''' </summary>
			Public ReadOnly Property CapProvisaoCurtoBaixa_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapProvisaoCurtoBaixa_vrec", Parameters.CapProvisaoCurtoBaixa_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on CapProvisaoLongoBaixa_vrec; registered on the entity's query
			''' at read time, not cached, so each access produces and adds a fresh parameter.
			''' </summary>
			Public ReadOnly Property CapProvisaoLongoBaixa_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapProvisaoLongoBaixa_vrec", Parameters.CapProvisaoLongoBaixa_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers an equality condition on HistLancBaixaProvisao_vrec using the
			''' matching entry from Parameters; nothing is stored on the tear-off itself.
			''' </summary>
			Public ReadOnly Property HistLancBaixaProvisao_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancBaixaProvisao_vrec", Parameters.HistLancBaixaProvisao_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on Validador_vrec; as with the siblings, the side effect of
			''' adding to the query is the reason to read this property only once per intended
			''' filter.
			''' </summary>
			Public ReadOnly Property Validador_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Validador_vrec", Parameters.Validador_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality filter on JurosAnual_vrec to the owning entity's query and hands
			''' back the parameter for further setup.
			''' </summary>
			Public ReadOnly Property JurosAnual_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("JurosAnual_vrec", Parameters.JurosAnual_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on PeriodoMesJuros_vrec, created and appended on each read through
			''' the clause's entity.
			''' </summary>
			Public ReadOnly Property PeriodoMesJuros_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PeriodoMesJuros_vrec", Parameters.PeriodoMesJuros_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on ValPrestServico_vrec; the returned WhereParameter is the very
			''' instance now held in the query.
			''' </summary>
			Public ReadOnly Property ValPrestServico_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValPrestServico_vrec", Parameters.ValPrestServico_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on AnteciparCorrecaoProxPer_vrec, built from the shared Parameters
			''' entry and appended to the query on every access.
			''' </summary>
			Public ReadOnly Property AnteciparCorrecaoProxPer_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AnteciparCorrecaoProxPer_vrec", Parameters.AnteciparCorrecaoProxPer_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on RET_vrec; the column string passed must stay in step with the
			''' Parameters entry of the same name.
			''' </summary>
			Public ReadOnly Property RET_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RET_vrec", Parameters.RET_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on NumRet_vrec, appended to the query of the entity reached through
			''' the owning where clause.
			''' </summary>
			Public ReadOnly Property NumRet_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumRet_vrec", Parameters.NumRet_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on NumCsf_vrec; like the others it has no caching field, unlike the
			''' aggregate properties further down.
			''' </summary>
			Public ReadOnly Property NumCsf_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCsf_vrec", Parameters.NumCsf_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property

			''' <summary>
			''' Last where tear-off in this part: equality filter on UtilizarDescUltimaParc_vrec,
			''' registered at read time and returned to the caller.
			''' </summary>
			Public ReadOnly Property UtilizarDescUltimaParc_vrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UtilizarDescUltimaParc_vrec", Parameters.UtilizarDescUltimaParc_vrec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)	
					Return where
				End Get
			End Property


		End Class
	#End Region	

	End Class

#End Region	

#Region "Aggregate Clause"
	<ComVisible(False)>
	Partial Public Class AggregateClause

		''' <summary>
		''' Stores the entity the aggregate clause belongs to; the tear-off created later receives
		''' this clause, not the entity directly, and reaches the entity through it.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Lazily creates the one TearOffAggregateParameter for this clause; every aggregate column
		''' property below goes through it, so all of them share one tear-off instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created on first access only; later reads return the same tear-off, so whatever
				' state it holds persists across calls on this clause.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				' Returns the cached tear-off, which is never reset after creation within this
				' class.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the tear-off's Empresa_vrec parameter in _Empresa_vrec_W on first read; for
		''' example, two reads return the identical object, so settings made after the first read
		''' are still there on the second.
		''' </summary>
		Public ReadOnly Property Empresa_vrec() As AggregateParameter 
			Get
				' Only a Nothing field triggers a fetch; once set, the tear-off is not consulted
				' again for this column.
				If _Empresa_vrec_W Is Nothing Then
					_Empresa_vrec_W = TearOff.Empresa_vrec
				End If
				' Returns the cached instance, so callers share one AggregateParameter per column
				' per clause.
				Return _Empresa_vrec_W
			End Get
		End Property

		''' <summary>
		''' Same lazy-cache pattern for Num_VRec: first read fetches from TearOff and stores it in
		''' _Num_VRec_W, later reads reuse it.
		''' </summary>
		Public ReadOnly Property Num_VRec() As AggregateParameter 
			Get
				If _Num_VRec_W Is Nothing Then
					_Num_VRec_W = TearOff.Num_VRec
				End If
				Return _Num_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Obra_VRec, held in _Obra_VRec_W.
		''' </summary>
		Public ReadOnly Property Obra_VRec() As AggregateParameter 
			Get
				If _Obra_VRec_W Is Nothing Then
					_Obra_VRec_W = TearOff.Obra_VRec
				End If
				Return _Obra_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Contrato_VRec; first access also forces creation
		''' of the shared tear-off if no other property has done so yet.
		''' </summary>
		Public ReadOnly Property Contrato_VRec() As AggregateParameter 
			Get
				If _Contrato_VRec_W Is Nothing Then
					_Contrato_VRec_W = TearOff.Contrato_VRec
				End If
				Return _Contrato_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Vendedor_VRec.
		''' </summary>
		Public ReadOnly Property Vendedor_VRec() As AggregateParameter 
			Get
				If _Vendedor_VRec_W Is Nothing Then
					_Vendedor_VRec_W = TearOff.Vendedor_VRec
				End If
				Return _Vendedor_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Cliente_VRec, fetched from TearOff once.
		''' </summary>
		Public ReadOnly Property Cliente_VRec() As AggregateParameter 
			Get
				If _Cliente_VRec_W Is Nothing Then
					_Cliente_VRec_W = TearOff.Cliente_VRec
				End If
				Return _Cliente_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for ValorTot_VRec; the cache field decides whether
		''' TearOff is consulted.
		''' </summary>
		Public ReadOnly Property ValorTot_VRec() As AggregateParameter 
			Get
				If _ValorTot_VRec_W Is Nothing Then
					_ValorTot_VRec_W = TearOff.ValorTot_VRec
				End If
				Return _ValorTot_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Juros_VRec.
		''' </summary>
		Public ReadOnly Property Juros_VRec() As AggregateParameter 
			Get
				If _Juros_VRec_W Is Nothing Then
					_Juros_VRec_W = TearOff.Juros_VRec
				End If
				Return _Juros_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Multa_VRec.
		''' </summary>
		Public ReadOnly Property Multa_VRec() As AggregateParameter 
			Get
				If _Multa_VRec_W Is Nothing Then
					_Multa_VRec_W = TearOff.Multa_VRec
				End If
				Return _Multa_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Desconto_VRec.
		''' </summary>
		Public ReadOnly Property Desconto_VRec() As AggregateParameter 
			Get
				If _Desconto_VRec_W Is Nothing Then
					_Desconto_VRec_W = TearOff.Desconto_VRec
				End If
				Return _Desconto_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for User_VRec.
		''' </summary>
		Public ReadOnly Property User_VRec() As AggregateParameter 
			Get
				If _User_VRec_W Is Nothing Then
					_User_VRec_W = TearOff.User_VRec
				End If
				Return _User_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for IntExt_VRec.
		''' </summary>
		Public ReadOnly Property IntExt_VRec() As AggregateParameter 
			Get
				If _IntExt_VRec_W Is Nothing Then
					_IntExt_VRec_W = TearOff.IntExt_VRec
				End If
				Return _IntExt_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Data_VRec.
		''' </summary>
		Public ReadOnly Property Data_VRec() As AggregateParameter 
			Get
				If _Data_VRec_W Is Nothing Then
					_Data_VRec_W = TearOff.Data_VRec
				End If
				Return _Data_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Status_VRec.
		''' </summary>
		Public ReadOnly Property Status_VRec() As AggregateParameter 
			Get
				If _Status_VRec_W Is Nothing Then
					_Status_VRec_W = TearOff.Status_VRec
				End If
				Return _Status_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for UserStatus_VRec.
		''' </summary>
		Public ReadOnly Property UserStatus_VRec() As AggregateParameter 
			Get
				If _UserStatus_VRec_W Is Nothing Then
					_UserStatus_VRec_W = TearOff.UserStatus_VRec
				End If
				Return _UserStatus_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Acrescimo_VRec.
		''' </summary>
		Public ReadOnly Property Acrescimo_VRec() As AggregateParameter 
			Get
				If _Acrescimo_VRec_W Is Nothing Then
					_Acrescimo_VRec_W = TearOff.Acrescimo_VRec
				End If
				Return _Acrescimo_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for PlanoIndexador_VRec.
		''' </summary>
		Public ReadOnly Property PlanoIndexador_VRec() As AggregateParameter 
			Get
				If _PlanoIndexador_VRec_W Is Nothing Then
					_PlanoIndexador_VRec_W = TearOff.PlanoIndexador_VRec
				End If
				Return _PlanoIndexador_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for JurContrato_VRec.
		''' </summary>
		Public ReadOnly Property JurContrato_VRec() As AggregateParameter 
			Get
				If _JurContrato_VRec_W Is Nothing Then
					_JurContrato_VRec_W = TearOff.JurContrato_VRec
				End If
				Return _JurContrato_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Adiantamento_VRec.
		''' </summary>
		Public ReadOnly Property Adiantamento_VRec() As AggregateParameter 
			Get
				If _Adiantamento_VRec_W Is Nothing Then
					_Adiantamento_VRec_W = TearOff.Adiantamento_VRec
				End If
				Return _Adiantamento_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for StatusEscritura_VRec.
		''' </summary>
		Public ReadOnly Property StatusEscritura_VRec() As AggregateParameter 
			Get
				If _StatusEscritura_VRec_W Is Nothing Then
					_StatusEscritura_VRec_W = TearOff.StatusEscritura_VRec
				End If
				Return _StatusEscritura_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for StatusCobranca_VRec.
		''' </summary>
		Public ReadOnly Property StatusCobranca_VRec() As AggregateParameter 
			Get
				If _StatusCobranca_VRec_W Is Nothing Then
					_StatusCobranca_VRec_W = TearOff.StatusCobranca_VRec
				End If
				Return _StatusCobranca_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for VlrCorretagem_VRec.
		''' </summary>
		Public ReadOnly Property VlrCorretagem_VRec() As AggregateParameter 
			Get
				If _VlrCorretagem_VRec_W Is Nothing Then
					_VlrCorretagem_VRec_W = TearOff.VlrCorretagem_VRec
				End If
				Return _VlrCorretagem_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for VlrLiberarCorretor_VRec.
		''' </summary>
		Public ReadOnly Property VlrLiberarCorretor_VRec() As AggregateParameter 
			Get
				If _VlrLiberarCorretor_VRec_W Is Nothing Then
					_VlrLiberarCorretor_VRec_W = TearOff.VlrLiberarCorretor_VRec
				End If
				Return _VlrLiberarCorretor_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for ReajusteAnual_VRec.
		''' </summary>
		Public ReadOnly Property ReajusteAnual_VRec() As AggregateParameter 
			Get
				If _ReajusteAnual_VRec_W Is Nothing Then
					_ReajusteAnual_VRec_W = TearOff.ReajusteAnual_VRec
				End If
				Return _ReajusteAnual_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for GerarResiduo_VRec.
		''' </summary>
		Public ReadOnly Property GerarResiduo_VRec() As AggregateParameter 
			Get
				If _GerarResiduo_VRec_W Is Nothing Then
					_GerarResiduo_VRec_W = TearOff.GerarResiduo_VRec
				End If
				Return _GerarResiduo_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for CarenciaAtraso_VRec.
		''' </summary>
		Public ReadOnly Property CarenciaAtraso_VRec() As AggregateParameter 
			Get
				If _CarenciaAtraso_VRec_W Is Nothing Then
					_CarenciaAtraso_VRec_W = TearOff.CarenciaAtraso_VRec
				End If
				Return _CarenciaAtraso_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for RetroagirIdx_VRec.
		''' </summary>
		Public ReadOnly Property RetroagirIdx_VRec() As AggregateParameter 
			Get
				If _RetroagirIdx_VRec_W Is Nothing Then
					_RetroagirIdx_VRec_W = TearOff.RetroagirIdx_VRec
				End If
				Return _RetroagirIdx_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for DataBaseResiduo_Vrec; note the lower-case
		''' spelling, which must match the tear-off member and the cache field exactly.
		''' </summary>
		Public ReadOnly Property DataBaseResiduo_Vrec() As AggregateParameter 
			Get
				If _DataBaseResiduo_Vrec_W Is Nothing Then
					_DataBaseResiduo_Vrec_W = TearOff.DataBaseResiduo_Vrec
				End If
				Return _DataBaseResiduo_Vrec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for CorrecaoAtr_VRec.
		''' </summary>
		Public ReadOnly Property CorrecaoAtr_VRec() As AggregateParameter 
			Get
				If _CorrecaoAtr_VRec_W Is Nothing Then
					_CorrecaoAtr_VRec_W = TearOff.CorrecaoAtr_VRec
				End If
				Return _CorrecaoAtr_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for CorrecaoProRata_VRec.
		''' </summary>
		Public ReadOnly Property CorrecaoProRata_VRec() As AggregateParameter 
			Get
				If _CorrecaoProRata_VRec_W Is Nothing Then
					_CorrecaoProRata_VRec_W = TearOff.CorrecaoProRata_VRec
				End If
				Return _CorrecaoProRata_VRec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for Anexos_Vrec.
		''' </summary>
		Public ReadOnly Property Anexos_Vrec() As AggregateParameter 
			Get
				If _Anexos_Vrec_W Is Nothing Then
					_Anexos_Vrec_W = TearOff.Anexos_Vrec
				End If
				Return _Anexos_Vrec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for DataCessao_Vrec.
		''' </summary>
		Public ReadOnly Property DataCessao_Vrec() As AggregateParameter 
			Get
				If _DataCessao_Vrec_W Is Nothing Then
					_DataCessao_Vrec_W = TearOff.DataCessao_Vrec
				End If
				Return _DataCessao_Vrec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for DataCancel_Vrec.
		''' </summary>
		Public ReadOnly Property DataCancel_Vrec() As AggregateParameter 
			Get
				If _DataCancel_Vrec_W Is Nothing Then
					_DataCancel_Vrec_W = TearOff.DataCancel_Vrec
				End If
				Return _DataCancel_Vrec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for CodDvg_Vrec.
		''' </summary>
		Public ReadOnly Property CodDvg_Vrec() As AggregateParameter 
			Get
				If _CodDvg_Vrec_W Is Nothing Then
					_CodDvg_Vrec_W = TearOff.CodDvg_Vrec
				End If
				Return _CodDvg_Vrec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for NumFin_Vrec.
		''' </summary>
		Public ReadOnly Property NumFin_Vrec() As AggregateParameter 
			Get
				If _NumFin_Vrec_W Is Nothing Then
					_NumFin_Vrec_W = TearOff.NumFin_Vrec
				End If
				Return _NumFin_Vrec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for AniversarioContr_Vrec.
		''' </summary>
		Public ReadOnly Property AniversarioContr_Vrec() As AggregateParameter 
			Get
				If _AniversarioContr_Vrec_W Is Nothing Then
					_AniversarioContr_Vrec_W = TearOff.AniversarioContr_Vrec
				End If
				Return _AniversarioContr_Vrec_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached aggregate parameter for CobrarTaxaBol_Vrec, the last column property in
		''' this part of the clause.
		''' </summary>
		Public ReadOnly Property CobrarTaxaBol_Vrec() As AggregateParameter 
			Get
				If _CobrarTaxaBol_Vrec_W Is Nothing Then
					_CobrarTaxaBol_Vrec_W = TearOff.CobrarTaxaBol_Vrec
				End If
				Return _CobrarTaxaBol_Vrec_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache fields, one per column, all starting as Nothing; each is filled by its
		''' property on first read and then holds the shared AggregateParameter for the life of this
		''' clause.
		''' </summary>
		Private _Empresa_vrec_W As AggregateParameter = Nothing
		Private _Num_VRec_W As AggregateParameter = Nothing
		Private _Obra_VRec_W As AggregateParameter = Nothing
		Private _Contrato_VRec_W As AggregateParameter = Nothing
		Private _Vendedor_VRec_W As AggregateParameter = Nothing
		Private _Cliente_VRec_W As AggregateParameter = Nothing
		Private _ValorTot_VRec_W As AggregateParameter = Nothing
		Private _Juros_VRec_W As AggregateParameter = Nothing
		Private _Multa_VRec_W As AggregateParameter = Nothing
		Private _Desconto_VRec_W As AggregateParameter = Nothing
		Private _User_VRec_W As AggregateParameter = Nothing
		Private _IntExt_VRec_W As AggregateParameter = Nothing
		Private _Data_VRec_W As AggregateParameter = Nothing
		Private _Status_VRec_W As AggregateParameter = Nothing
		Private _UserStatus_VRec_W As AggregateParameter = Nothing
		Private _Acrescimo_VRec_W As AggregateParameter = Nothing
		Private _PlanoIndexador_VRec_W As AggregateParameter = Nothing
		Private _JurContrato_VRec_W As AggregateParameter = Nothing
		Private _Adiantamento_VRec_W As AggregateParameter = Nothing
		Private _StatusEscritura_VRec_W As AggregateParameter = Nothing
		Private _StatusCobranca_VRec_W As AggregateParameter = Nothing
		Private _VlrCorretagem_VRec_W As AggregateParameter = Nothing
		Private _VlrLiberarCorretor_VRec_W As AggregateParameter = Nothing
		Private _ReajusteAnual_VRec_W As AggregateParameter = Nothing
		Private _GerarResiduo_VRec_W As AggregateParameter = Nothing
		Private _CarenciaAtraso_VRec_W As AggregateParameter = Nothing
		Private _RetroagirIdx_VRec_W As AggregateParameter = Nothing
		Private _DataBaseResiduo_Vrec_W As AggregateParameter = Nothing
		Private _CorrecaoAtr_VRec_W As AggregateParameter = Nothing
		Private _CorrecaoProRata_VRec_W As AggregateParameter = Nothing
		Private _Anexos_Vrec_W As AggregateParameter = Nothing
		Private _DataCessao_Vrec_W As AggregateParameter = Nothing
		Private _DataCancel_Vrec_W As AggregateParameter = Nothing
		Private _CodDvg_Vrec_W As AggregateParameter = Nothing
		Private _NumFin_Vrec_W As AggregateParameter = Nothing
		Private _AniversarioContr_Vrec_W As AggregateParameter = Nothing
		Private _CobrarTaxaBol_Vrec_W As AggregateParameter = Nothing
		''' <summary>
		''' These fields follow the same naming rule (underscore, column name, _W); any property
		''' that caches into them depends on that exact spelling.
		''' </summary>
		Private _DataCad_Vrec_W As AggregateParameter = Nothing
		Private _AlmoxCentral_Vrec_W As AggregateParameter = Nothing
		Private _ObraFiscal_Vrec_W As AggregateParameter = Nothing
		Private _TipoVenda_VRec_W As AggregateParameter = Nothing
		Private _DiaRepasse_VRec_W As AggregateParameter = Nothing
		Private _ValProvisaoCurto_Vrec_W As AggregateParameter = Nothing
		Private _ValProvisaoLongo_VRec_W As AggregateParameter = Nothing
		Private _CapProvisaoCurto_Vrec_W As AggregateParameter = Nothing
		Private _CapProvisaoLongo_Vrec_W As AggregateParameter = Nothing
		Private _CarenciaAtrasoCorrecao_Vrec_W As AggregateParameter = Nothing
		Private _AntecipaCorrecao_Vrec_W As AggregateParameter = Nothing
		Private _CobrarJurosRecPosChave_Vrec_W As AggregateParameter = Nothing
		Private _DataIniContrato_Vrec_W As AggregateParameter = Nothing
		Private _DataFimContrato_Vrec_W As AggregateParameter = Nothing
		Private _TipoFianca_vrec_W As AggregateParameter = Nothing
		Private _Txt1Fianca_vrec_W As AggregateParameter = Nothing
		Private _Txt2Fianca_vrec_W As AggregateParameter = Nothing
		Private _Txt3Fianca_vrec_W As AggregateParameter = Nothing
		Private _DataFianca_vrec_W As AggregateParameter = Nothing
		Private _ValFianca_vrec_W As AggregateParameter = Nothing
		Private _NomeSegIncendio_vrec_W As AggregateParameter = Nothing
		Private _ApoliceSegIncendio_vrec_W As AggregateParameter = Nothing
		Private _ValSegIncendio_vrec_W As AggregateParameter = Nothing
		Private _DataVencSegIncendio_vrec_W As AggregateParameter = Nothing
		Private _MultaFracionada_Vrec_W As AggregateParameter = Nothing
		Private _AntecipaJurosLinear_vrec_W As AggregateParameter = Nothing
		Private _ValDescontoImposto_vrec_W As AggregateParameter = Nothing
		Private _PeriodoMesReajuste_vrec_W As AggregateParameter = Nothing
		Private _HistLanc_vrec_W As AggregateParameter = Nothing
		Private _HistLancRec_vrec_W As AggregateParameter = Nothing
		Private _HistLancJurosCorrecao_vrec_W As AggregateParameter = Nothing
		Private _ZerarCorrecaoNegativa_vrec_W As AggregateParameter = Nothing
		Private _JuroAtrasoMensal_vrec_W As AggregateParameter = Nothing
		Private _CorrecaoCrescente_VRec_W As AggregateParameter = Nothing
		Private _SPEDPisCofins_vrec_W As AggregateParameter = Nothing
		Private _CorrecaoAtrasoPerson_vrec_W As AggregateParameter = Nothing
		Private _ContratoCEF_vrec_W As AggregateParameter = Nothing
		Private _Atividade_vrec_W As AggregateParameter = Nothing
		Private _ValProvisaoCurtoBaixa_vrec_W As AggregateParameter = Nothing
		Private _ValProvisaoLongoBaixa_vrec_W As AggregateParameter = Nothing
		Private _ValProvisaoCurtoCessao_vrec_W As AggregateParameter = Nothing
		Private _ValProvisaoLongoCessao_vrec_W As AggregateParameter = Nothing
		Private _CapProvisaoCurtoBaixa_vrec_W As AggregateParameter = Nothing
		Private _CapProvisaoLongoBaixa_vrec_W As AggregateParameter = Nothing
		Private _HistLancBaixaProvisao_vrec_W As AggregateParameter = Nothing
		Private _Validador_vrec_W As AggregateParameter = Nothing
		Private _JurosAnual_vrec_W As AggregateParameter = Nothing
		Private _PeriodoMesJuros_vrec_W As AggregateParameter = Nothing
		Private _ValPrestServico_vrec_W As AggregateParameter = Nothing
		Private _AnteciparCorrecaoProxPer_vrec_W As AggregateParameter = Nothing
		Private _RET_vrec_W As AggregateParameter = Nothing
		Private _NumRet_vrec_W As AggregateParameter = Nothing
		Private _NumCsf_vrec_W As AggregateParameter = Nothing
		Private _UtilizarDescUltimaParc_vrec_W As AggregateParameter = Nothing

	''' <summary>
	''' Owning entity passed to the constructor; kept for the tear-off, which is built with this
	''' clause as its argument.
	''' </summary>
	Private _entity As BusinessEntity
	''' <summary>
	''' Backing field for the TearOff property; Nothing until first use, then the single tear-off
	''' every aggregate property reads from.
	''' </summary>
	Private _tearOff As TearOffAggregateParameter
	End Class	
#End Region	

End Class
