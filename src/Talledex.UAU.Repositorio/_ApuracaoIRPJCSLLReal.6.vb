' Builds aggregate parameters for queries on this entity, one per column, and registers each one
' with the query of the business entity that owns the clause. AggregateClause reaches them through
' a lazily created TearOffAggregateParameter. Each tear-off getter creates a new
' AggregateParameter and adds it to _entity.Query every time it is read. The clause's own
' properties cache the first parameter in a private _W field, so repeated reads register it only
' once. AggregateClauseReset sets every cached field back to Nothing and then flushes the query's
' aggregate parameters, so the next read registers a fresh parameter.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ApuracaoIRPJCSLLReal
	Inherits SqlClientEntity

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class AggregateClause

		''' <summary>
		''' Stores the entity whose Query receives every registration, both from here and through
		''' the tear-off. The argument is not checked, so an entity of Nothing fails only when a
		''' column property is first read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' This is the only place _entity is assigned, so a clause stays bound to one entity
			' for its whole life.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first read and reused afterwards. It holds only a back-reference to this
		''' clause, so AggregateClauseReset can leave it in place.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The Nothing test makes creation lazy. A clause whose column properties are never
				' read never allocates a tear-off.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause so each getter can reach the private _entity field of the
			''' enclosing class. A nested class may read that field directly.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' The result is not cached here. Reading this property twice creates two parameters
			''' and calls AddAggregateParameter twice. To register a column only once, go through
			''' the clause's cached Num_aicr instead.
			''' </summary>
			Public ReadOnly Property Num_aicr() As AggregateParameter
				Get
					' The column name is a string literal that duplicates the property name, and
					' Parameters.Num_aicr is picked separately. Renaming a column means updating
					' the property name, the literal and the Parameters reference together.
					Dim where As AggregateParameter = New AggregateParameter("Num_aicr", Parameters.Num_aicr)
					' Registration happens before the value is returned, so the parameter is part
					' of the query even if the caller discards the result.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Empresa_aicr", Parameters.Empresa_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoApur_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoApur_aicr", Parameters.TipoApur_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MesAnoApuracao_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MesAnoApuracao_aicr", Parameters.MesAnoApuracao_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Trimestre_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Trimestre_aicr", Parameters.Trimestre_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Follows the same create, register and return sequence. Each read adds another entry
			''' to the query's aggregate parameters, whether or not a previous one was used.
			''' </summary>
			Public ReadOnly Property ValTotResultado_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotResultado_aicr", Parameters.ValTotResultado_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotAdicoesIRPJ_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotAdicoesIRPJ_aicr", Parameters.ValTotAdicoesIRPJ_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotAdicoesCSLL_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotAdicoesCSLL_aicr", Parameters.ValTotAdicoesCSLL_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotExclusoesIRPJ_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotExclusoesIRPJ_aicr", Parameters.ValTotExclusoesIRPJ_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotExclusoesCSLL_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotExclusoesCSLL_aicr", Parameters.ValTotExclusoesCSLL_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotLucroRealIRPJ_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotLucroRealIRPJ_aicr", Parameters.ValTotLucroRealIRPJ_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotLucroRealCSLL_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotLucroRealCSLL_aicr", Parameters.ValTotLucroRealCSLL_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotPrejuizoFiscalAnterior_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotPrejuizoFiscalAnterior_aicr", Parameters.ValTotPrejuizoFiscalAnterior_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotPrejuizoFiscalIRPJ_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotPrejuizoFiscalIRPJ_aicr", Parameters.ValTotPrejuizoFiscalIRPJ_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotPrejuizoFiscalCSLL_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotPrejuizoFiscalCSLL_aicr", Parameters.ValTotPrejuizoFiscalCSLL_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotBaseIRPJ_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotBaseIRPJ_aicr", Parameters.ValTotBaseIRPJ_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The literal "ValIRPJ_aicr" and Parameters.ValIRPJ_aicr must name the same column.
			''' Nothing in this getter checks that they match.
			''' </summary>
			Public ReadOnly Property ValIRPJ_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValIRPJ_aicr", Parameters.ValIRPJ_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValAdicIRPJ_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValAdicIRPJ_aicr", Parameters.ValAdicIRPJ_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotCreditoIRRF_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotCreditoIRRF_aicr", Parameters.ValTotCreditoIRRF_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIRPJpagar_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValIRPJpagar_aicr", Parameters.ValIRPJpagar_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotBaseCSLL_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotBaseCSLL_aicr", Parameters.ValTotBaseCSLL_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCSLL_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValCSLL_aicr", Parameters.ValCSLL_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotCreditoCSLL_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotCreditoCSLL_aicr", Parameters.ValTotCreditoCSLL_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCSLLpagar_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValCSLLpagar_aicr", Parameters.ValCSLLpagar_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIRPJliquido_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValIRPJliquido_aicr", Parameters.ValIRPJliquido_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCSLLliquido_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValCSLLliquido_aicr", Parameters.ValCSLLliquido_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' A fresh AggregateParameter is built on every read, so callers that hold an earlier
			''' instance do not see later ones. Each instance is registered independently.
			''' </summary>
			Public ReadOnly Property NumCimpIRPJ_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCimpIRPJ_aicr", Parameters.NumCimpIRPJ_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpCSLL_aicr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCimpCSLL_aicr", Parameters.NumCimpCSLL_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Assigned only in the constructor. Every getter goes through it to
			''' _clause._entity.Query, so a tear-off always registers with the entity of the clause
			''' that created it.
			''' </summary>
			Private _clause As AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first parameter obtained from the tear-off. For example, the first read finds
		''' _Num_aicr_W is Nothing, so TearOff.Num_aicr builds the parameter, registers it and
		''' stores it. A second read returns that same object without calling AddAggregateParameter
		''' again.
		''' </summary>
		Public ReadOnly Property Num_aicr() As AggregateParameter 
			Get
				' Nothing here means no parameter for this column has been registered since
				' construction or since the last AggregateClauseReset.
				If _Num_aicr_W Is Nothing Then
					' Reading TearOff may also create the tear-off on this first access.
					' Registration with the query happens inside the tear-off getter, not here.
					_Num_aicr_W = TearOff.Num_aicr
				End If
				Return _Num_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property Empresa_aicr() As AggregateParameter 
			Get
				If _Empresa_aicr_W Is Nothing Then
					_Empresa_aicr_W = TearOff.Empresa_aicr
				End If
				Return _Empresa_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property TipoApur_aicr() As AggregateParameter 
			Get
				If _TipoApur_aicr_W Is Nothing Then
					_TipoApur_aicr_W = TearOff.TipoApur_aicr
				End If
				Return _TipoApur_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property MesAnoApuracao_aicr() As AggregateParameter 
			Get
				If _MesAnoApuracao_aicr_W Is Nothing Then
					_MesAnoApuracao_aicr_W = TearOff.MesAnoApuracao_aicr
				End If
				Return _MesAnoApuracao_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property Trimestre_aicr() As AggregateParameter 
			Get
				If _Trimestre_aicr_W Is Nothing Then
					_Trimestre_aicr_W = TearOff.Trimestre_aicr
				End If
				Return _Trimestre_aicr_W
			End Get
		End Property

		
		''' <summary>
		''' Follows the same cache-once pattern. Settings the caller applies to the returned
		''' parameter stay on the cached instance until a reset, because later reads return that
		''' instance.
		''' </summary>
		Public ReadOnly Property ValTotResultado_aicr() As AggregateParameter 
			Get
				If _ValTotResultado_aicr_W Is Nothing Then
					_ValTotResultado_aicr_W = TearOff.ValTotResultado_aicr
				End If
				Return _ValTotResultado_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotAdicoesIRPJ_aicr() As AggregateParameter 
			Get
				If _ValTotAdicoesIRPJ_aicr_W Is Nothing Then
					_ValTotAdicoesIRPJ_aicr_W = TearOff.ValTotAdicoesIRPJ_aicr
				End If
				Return _ValTotAdicoesIRPJ_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotAdicoesCSLL_aicr() As AggregateParameter 
			Get
				If _ValTotAdicoesCSLL_aicr_W Is Nothing Then
					_ValTotAdicoesCSLL_aicr_W = TearOff.ValTotAdicoesCSLL_aicr
				End If
				Return _ValTotAdicoesCSLL_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotExclusoesIRPJ_aicr() As AggregateParameter 
			Get
				If _ValTotExclusoesIRPJ_aicr_W Is Nothing Then
					_ValTotExclusoesIRPJ_aicr_W = TearOff.ValTotExclusoesIRPJ_aicr
				End If
				Return _ValTotExclusoesIRPJ_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotExclusoesCSLL_aicr() As AggregateParameter 
			Get
				If _ValTotExclusoesCSLL_aicr_W Is Nothing Then
					_ValTotExclusoesCSLL_aicr_W = TearOff.ValTotExclusoesCSLL_aicr
				End If
				Return _ValTotExclusoesCSLL_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotLucroRealIRPJ_aicr() As AggregateParameter 
			Get
				If _ValTotLucroRealIRPJ_aicr_W Is Nothing Then
					_ValTotLucroRealIRPJ_aicr_W = TearOff.ValTotLucroRealIRPJ_aicr
				End If
				Return _ValTotLucroRealIRPJ_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotLucroRealCSLL_aicr() As AggregateParameter 
			Get
				If _ValTotLucroRealCSLL_aicr_W Is Nothing Then
					_ValTotLucroRealCSLL_aicr_W = TearOff.ValTotLucroRealCSLL_aicr
				End If
				Return _ValTotLucroRealCSLL_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotPrejuizoFiscalAnterior_aicr() As AggregateParameter 
			Get
				If _ValTotPrejuizoFiscalAnterior_aicr_W Is Nothing Then
					_ValTotPrejuizoFiscalAnterior_aicr_W = TearOff.ValTotPrejuizoFiscalAnterior_aicr
				End If
				Return _ValTotPrejuizoFiscalAnterior_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotPrejuizoFiscalIRPJ_aicr() As AggregateParameter 
			Get
				If _ValTotPrejuizoFiscalIRPJ_aicr_W Is Nothing Then
					_ValTotPrejuizoFiscalIRPJ_aicr_W = TearOff.ValTotPrejuizoFiscalIRPJ_aicr
				End If
				Return _ValTotPrejuizoFiscalIRPJ_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotPrejuizoFiscalCSLL_aicr() As AggregateParameter 
			Get
				If _ValTotPrejuizoFiscalCSLL_aicr_W Is Nothing Then
					_ValTotPrejuizoFiscalCSLL_aicr_W = TearOff.ValTotPrejuizoFiscalCSLL_aicr
				End If
				Return _ValTotPrejuizoFiscalCSLL_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotBaseIRPJ_aicr() As AggregateParameter 
			Get
				If _ValTotBaseIRPJ_aicr_W Is Nothing Then
					_ValTotBaseIRPJ_aicr_W = TearOff.ValTotBaseIRPJ_aicr
				End If
				Return _ValTotBaseIRPJ_aicr_W
			End Get
		End Property

		
		''' <summary>
		''' The cache field, the tear-off getter and the reset line for this column share one name.
		''' All three must change together if the column is renamed.
		''' </summary>
		Public ReadOnly Property ValIRPJ_aicr() As AggregateParameter 
			Get
				If _ValIRPJ_aicr_W Is Nothing Then
					_ValIRPJ_aicr_W = TearOff.ValIRPJ_aicr
				End If
				Return _ValIRPJ_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValAdicIRPJ_aicr() As AggregateParameter 
			Get
				If _ValAdicIRPJ_aicr_W Is Nothing Then
					_ValAdicIRPJ_aicr_W = TearOff.ValAdicIRPJ_aicr
				End If
				Return _ValAdicIRPJ_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotCreditoIRRF_aicr() As AggregateParameter 
			Get
				If _ValTotCreditoIRRF_aicr_W Is Nothing Then
					_ValTotCreditoIRRF_aicr_W = TearOff.ValTotCreditoIRRF_aicr
				End If
				Return _ValTotCreditoIRRF_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValIRPJpagar_aicr() As AggregateParameter 
			Get
				If _ValIRPJpagar_aicr_W Is Nothing Then
					_ValIRPJpagar_aicr_W = TearOff.ValIRPJpagar_aicr
				End If
				Return _ValIRPJpagar_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotBaseCSLL_aicr() As AggregateParameter 
			Get
				If _ValTotBaseCSLL_aicr_W Is Nothing Then
					_ValTotBaseCSLL_aicr_W = TearOff.ValTotBaseCSLL_aicr
				End If
				Return _ValTotBaseCSLL_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValCSLL_aicr() As AggregateParameter 
			Get
				If _ValCSLL_aicr_W Is Nothing Then
					_ValCSLL_aicr_W = TearOff.ValCSLL_aicr
				End If
				Return _ValCSLL_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValTotCreditoCSLL_aicr() As AggregateParameter 
			Get
				If _ValTotCreditoCSLL_aicr_W Is Nothing Then
					_ValTotCreditoCSLL_aicr_W = TearOff.ValTotCreditoCSLL_aicr
				End If
				Return _ValTotCreditoCSLL_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValCSLLpagar_aicr() As AggregateParameter 
			Get
				If _ValCSLLpagar_aicr_W Is Nothing Then
					_ValCSLLpagar_aicr_W = TearOff.ValCSLLpagar_aicr
				End If
				Return _ValCSLLpagar_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValIRPJliquido_aicr() As AggregateParameter 
			Get
				If _ValIRPJliquido_aicr_W Is Nothing Then
					_ValIRPJliquido_aicr_W = TearOff.ValIRPJliquido_aicr
				End If
				Return _ValIRPJliquido_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property ValCSLLliquido_aicr() As AggregateParameter 
			Get
				If _ValCSLLliquido_aicr_W Is Nothing Then
					_ValCSLLliquido_aicr_W = TearOff.ValCSLLliquido_aicr
				End If
				Return _ValCSLLliquido_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property NumCimpIRPJ_aicr() As AggregateParameter 
			Get
				If _NumCimpIRPJ_aicr_W Is Nothing Then
					_NumCimpIRPJ_aicr_W = TearOff.NumCimpIRPJ_aicr
				End If
				Return _NumCimpIRPJ_aicr_W
			End Get
		End Property

		
		Public ReadOnly Property NumCimpCSLL_aicr() As AggregateParameter 
			Get
				If _NumCimpCSLL_aicr_W Is Nothing Then
					_NumCimpCSLL_aicr_W = TearOff.NumCimpCSLL_aicr
				End If
				Return _NumCimpCSLL_aicr_W
			End Get
		End Property

		
		''' <summary>
		''' This name ends in _aicrv, unlike most columns here. The cache field
		''' _ValCreditoIRRFProxExercicio_aicrv_W and its reset line use the same spelling and must
		''' stay in step with it.
		''' </summary>
		Public ReadOnly Property ValCreditoIRRFProxExercicio_aicrv() As AggregateParameter 
			Get
				If _ValCreditoIRRFProxExercicio_aicrv_W Is Nothing Then
					_ValCreditoIRRFProxExercicio_aicrv_W = TearOff.ValCreditoIRRFProxExercicio_aicrv
				End If
				Return _ValCreditoIRRFProxExercicio_aicrv_W
			End Get
		End Property

		
		''' <summary>
		''' Follows the same cache-once pattern as the other _aicrv column. Its field is cleared in
		''' AggregateClauseReset like the rest.
		''' </summary>
		Public ReadOnly Property ValCreditoCSLLProxExercicio_aicrv() As AggregateParameter 
			Get
				If _ValCreditoCSLLProxExercicio_aicrv_W Is Nothing Then
					_ValCreditoCSLLProxExercicio_aicrv_W = TearOff.ValCreditoCSLLProxExercicio_aicrv
				End If
				Return _ValCreditoCSLLProxExercicio_aicrv_W
			End Get
		End Property

		
		''' <summary>
		''' Follows the same cache-once pattern. After a reset, the first read goes back through the
		''' tear-off and registers a new parameter.
		''' </summary>
		Public ReadOnly Property UsrCad_aicr() As AggregateParameter 
			Get
				If _UsrCad_aicr_W Is Nothing Then
					_UsrCad_aicr_W = TearOff.UsrCad_aicr
				End If
				Return _UsrCad_aicr_W
			End Get
		End Property

		
		''' <summary>
		''' This is the last cached column property. Any column added later needs a property like
		''' this, a _W field below and a matching line in AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property DataCad_aicr() As AggregateParameter 
			Get
				If _DataCad_aicr_W Is Nothing Then
					_DataCad_aicr_W = TearOff.DataCad_aicr
				End If
				Return _DataCad_aicr_W
			End Get
		End Property

	
		''' <summary>
		''' Returns the clause to its unread state. Every cached parameter is dropped, and then the
		''' entity's query is told to flush its aggregate parameters. The tear-off and the entity
		''' reference are kept, so the clause can be reused at once.
		''' </summary>
		Public Sub AggregateClauseReset()

	' Clearing a field forces the next read of that column to register again through the tear-off.
	' A field left out of this list would keep returning its old parameter after a reset and would
	' never be registered again.
	Me._Num_aicr_W = Nothing
	Me._Empresa_aicr_W = Nothing
	Me._TipoApur_aicr_W = Nothing
	Me._MesAnoApuracao_aicr_W = Nothing
	Me._Trimestre_aicr_W = Nothing
	Me._ValTotResultado_aicr_W = Nothing
	Me._ValTotAdicoesIRPJ_aicr_W = Nothing
	Me._ValTotAdicoesCSLL_aicr_W = Nothing
	Me._ValTotExclusoesIRPJ_aicr_W = Nothing
	Me._ValTotExclusoesCSLL_aicr_W = Nothing
	Me._ValTotLucroRealIRPJ_aicr_W = Nothing
	Me._ValTotLucroRealCSLL_aicr_W = Nothing
	Me._ValTotPrejuizoFiscalAnterior_aicr_W = Nothing
	Me._ValTotPrejuizoFiscalIRPJ_aicr_W = Nothing
	' Follows the same clearing step. The order of these assignments does not matter, because none
	' of them reads another field.
	Me._ValTotPrejuizoFiscalCSLL_aicr_W = Nothing
	Me._ValTotBaseIRPJ_aicr_W = Nothing
	Me._ValIRPJ_aicr_W = Nothing
	Me._ValAdicIRPJ_aicr_W = Nothing
	Me._ValTotCreditoIRRF_aicr_W = Nothing
	Me._ValIRPJpagar_aicr_W = Nothing
	Me._ValTotBaseCSLL_aicr_W = Nothing
	Me._ValCSLL_aicr_W = Nothing
	Me._ValTotCreditoCSLL_aicr_W = Nothing
	Me._ValCSLLpagar_aicr_W = Nothing
	Me._ValIRPJliquido_aicr_W = Nothing
	Me._ValCSLLliquido_aicr_W = Nothing
	' Clears the cache for the first of the two NumCimp columns, which is done the same way as for
	' the value columns.
	Me._NumCimpIRPJ_aicr_W = Nothing
	Me._NumCimpCSLL_aicr_W = Nothing
	Me._ValCreditoIRRFProxExercicio_aicrv_W = Nothing
	Me._ValCreditoCSLLProxExercicio_aicrv_W = Nothing
	Me._UsrCad_aicr_W = Nothing
	' This is the last field cleared. The flush below runs only after all cached references are
	' gone.
	Me._DataCad_aicr_W = Nothing

			' The flush runs after the caches are cleared, so the clause does not go on handing
			' out parameters left over from before the reset. Without this call, parameters
			' registered earlier would stay with the query even though the clause no longer holds
			' them.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	#Region "Aggregate Parameters"

	''' <summary>
	''' Each field caches one column property. Nothing means not yet registered since construction
	''' or the last reset. The explicit Nothing initializer matches the default value of a reference
	''' field.
	''' </summary>
	Private _Num_aicr_W As AggregateParameter = Nothing
	Private _Empresa_aicr_W As AggregateParameter = Nothing
	Private _TipoApur_aicr_W As AggregateParameter = Nothing
	Private _MesAnoApuracao_aicr_W As AggregateParameter = Nothing
	Private _Trimestre_aicr_W As AggregateParameter = Nothing
	Private _ValTotResultado_aicr_W As AggregateParameter = Nothing
	Private _ValTotAdicoesIRPJ_aicr_W As AggregateParameter = Nothing
	Private _ValTotAdicoesCSLL_aicr_W As AggregateParameter = Nothing
	Private _ValTotExclusoesIRPJ_aicr_W As AggregateParameter = Nothing
	Private _ValTotExclusoesCSLL_aicr_W As AggregateParameter = Nothing
	Private _ValTotLucroRealIRPJ_aicr_W As AggregateParameter = Nothing
	Private _ValTotLucroRealCSLL_aicr_W As AggregateParameter = Nothing
	Private _ValTotPrejuizoFiscalAnterior_aicr_W As AggregateParameter = Nothing
	Private _ValTotPrejuizoFiscalIRPJ_aicr_W As AggregateParameter = Nothing
	Private _ValTotPrejuizoFiscalCSLL_aicr_W As AggregateParameter = Nothing
	''' <summary>
	''' Each field is private to AggregateClause and written only by its own property getter and by
	''' AggregateClauseReset.
	''' </summary>
	Private _ValTotBaseIRPJ_aicr_W As AggregateParameter = Nothing
	Private _ValIRPJ_aicr_W As AggregateParameter = Nothing
	Private _ValAdicIRPJ_aicr_W As AggregateParameter = Nothing
	Private _ValTotCreditoIRRF_aicr_W As AggregateParameter = Nothing
	Private _ValIRPJpagar_aicr_W As AggregateParameter = Nothing
	Private _ValTotBaseCSLL_aicr_W As AggregateParameter = Nothing
	Private _ValCSLL_aicr_W As AggregateParameter = Nothing
	Private _ValTotCreditoCSLL_aicr_W As AggregateParameter = Nothing
	Private _ValCSLLpagar_aicr_W As AggregateParameter = Nothing
	Private _ValIRPJliquido_aicr_W As AggregateParameter = Nothing
	Private _ValCSLLliquido_aicr_W As AggregateParameter = Nothing
	Private _NumCimpIRPJ_aicr_W As AggregateParameter = Nothing
	Private _NumCimpCSLL_aicr_W As AggregateParameter = Nothing
	Private _ValCreditoIRRFProxExercicio_aicrv_W As AggregateParameter = Nothing
	Private _ValCreditoCSLLProxExercicio_aicrv_W As AggregateParameter = Nothing
	Private _UsrCad_aicr_W As AggregateParameter = Nothing
	''' <summary>
	''' This is the last cache field. Its only readers are the DataCad_aicr getter and the reset.
	''' </summary>
	Private _DataCad_aicr_W As AggregateParameter = Nothing

	#End Region	

		''' <summary>
		''' Shared with the tear-off through _clause._entity. Both the cached path and the direct
		''' tear-off path register parameters on this entity's Query.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read, and AggregateClauseReset does not clear it.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class

	#End Region	
End Class
