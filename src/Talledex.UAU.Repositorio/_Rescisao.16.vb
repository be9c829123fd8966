' Gives a clause one read-only property per field of the _Rescisao entity, and each property
' returns an AggregateParameter that is built on demand and then reused. The constructor only
' stores the entity. On its first read, each field property goes through TearOff, which creates
' one TearOffAggregateParameter bound to this clause, takes that field's parameter from it and
' keeps it in a private cache field. Later reads of the same property return the kept object, so
' settings a caller makes on it last as long as the clause does. The entity reference, the
' tear-off and every cache field belong to a single clause instance, and the properties may be
' read in any order.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Rescisao
	Inherits SqlClientEntity

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' Builds the aggregate clause for one business entity. No parameter objects exist yet.
		''' Each parameter, and the tear-off that supplies them, is created only when its
		''' property is first read. A clause whose fields are never touched therefore holds just
		''' the entity reference.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The entity is stored as passed in. There is no null check here, so a Nothing
			' entity is accepted at construction.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Single supplier for every field parameter below. It is created once per clause, on
		''' the first read of this property or of any field property. The same instance is
		''' returned on every later read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' A Nothing backing field means the tear-off has not been needed yet.
				If _tearOff Is Nothing Then
					' This clause is passed to the tear-off, so each tear-off is tied to
					' exactly one clause. Two clauses never share one.
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				' By the time control reaches this line, _tearOff cannot be Nothing, because a New
				' expression never yields Nothing. If the TearOffAggregateParameter constructor
				' throws, the assignment is skipped and the field stays Nothing, so the next read
				' of TearOff tries to build it again.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Every field property follows this pattern: ask the tear-off once, keep the result in
		''' the matching _W field, and return that same object on every later read. Because the
		''' reference is reused, anything a caller sets on the returned parameter is still in
		''' place when this property is read again on the same clause.
		''' </summary>
		Public ReadOnly Property NumCapRH_Res() As AggregateParameter
			Get
				' A Nothing cache field means this field has not been requested yet. If the
				' tear-off returns Nothing, nothing is cached, and the tear-off is asked again
				' on the next read.
				If _NumCapRH_Res_W Is Nothing Then
					' Going through TearOff rather than _tearOff makes sure the tear-off
					' exists before its member is used. Reading the backing field directly
					' would fail the first time.
					_NumCapRH_Res_W = TearOff.NumCapRH_Res
				End If
				' Worked trace on a fresh clause read twice: the first read finds the cache empty,
				' creates the tear-off through TearOff, stores the tear-off's NumCapRH_Res and
				' returns it. The second read skips both steps and returns that stored object, so
				' the tear-off is asked only once.
				Return _NumCapRH_Res_W
			End Get
		End Property

		''' <summary>
		''' Reading only this property on a new clause still creates the shared tear-off. Afterwards
		''' the clause holds the tear-off and one filled cache field, while every other cache field
		''' is still Nothing.
		''' </summary>
		Public ReadOnly Property Num_Res() As AggregateParameter
			Get
				' The Nothing test and the assignment below are two separate steps with no lock.
				' The rule of one parameter per field per clause therefore holds only while a
				' single thread at a time reads a given clause.
				If _Num_Res_W Is Nothing Then
					' The right-hand side reads TearOff first, so on a brand-new clause this one
					' assignment both creates the tear-off and fetches Num_Res from it.
					_Num_Res_W = TearOff.Num_Res
				End If
				Return _Num_Res_W
			End Get
		End Property

		''' <summary>
		''' Same caching as above. Reading DataRescisao_Res twice on one clause yields the
		''' identical parameter object, not a second one.
		''' </summary>
		Public ReadOnly Property DataRescisao_Res() As AggregateParameter
			Get
				If _DataRescisao_Res_W Is Nothing Then
					' The order in which fields are read does not matter. Whichever property is
					' read first creates the tear-off, and each later property reuses that same
					' instance.
					_DataRescisao_Res_W = TearOff.DataRescisao_Res
				End If
				Return _DataRescisao_Res_W
			End Get
		End Property

		''' <summary>
		''' Reading DataAviso_Res after DataRescisao_Res on one clause builds no second tear-off.
		''' Both parameters come from the supplier that the earlier read created.
		''' </summary>
		Public ReadOnly Property DataAviso_Res() As AggregateParameter
			Get
				If _DataAviso_Res_W Is Nothing Then
					_DataAviso_Res_W = TearOff.DataAviso_Res
				End If
				Return _DataAviso_Res_W
			End Get
		End Property

		''' <summary>
		''' If the tear-off's QtdeFerias_Res throws, the exception passes straight out of this
		''' getter and the cache field stays Nothing, so the next read tries again from scratch.
		''' </summary>
		Public ReadOnly Property QtdeFerias_Res() As AggregateParameter
			Get
				If _QtdeFerias_Res_W Is Nothing Then
					_QtdeFerias_Res_W = TearOff.QtdeFerias_Res
				End If
				Return _QtdeFerias_Res_W
			End Get
		End Property

		''' <summary>
		''' The property is ReadOnly, so callers cannot replace the cached parameter. They can only
		''' change the object it returns.
		''' </summary>
		Public ReadOnly Property ValorTetoINSS_Res() As AggregateParameter
			Get
				If _ValorTetoINSS_Res_W Is Nothing Then
					_ValorTetoINSS_Res_W = TearOff.ValorTetoINSS_Res
				End If
				Return _ValorTetoINSS_Res_W
			End Get
		End Property

		''' <summary>
		''' IndenizacaoAviso_Res and Aviso_Res each have their own cache field, so reading one never
		''' fills the other, even though their names overlap.
		''' </summary>
		Public ReadOnly Property IndenizacaoAviso_Res() As AggregateParameter
			Get
				If _IndenizacaoAviso_Res_W Is Nothing Then
					_IndenizacaoAviso_Res_W = TearOff.IndenizacaoAviso_Res
				End If
				Return _IndenizacaoAviso_Res_W
			End Get
		End Property

		Public ReadOnly Property Aviso_Res() As AggregateParameter
			Get
				If _Aviso_Res_W Is Nothing Then
					_Aviso_Res_W = TearOff.Aviso_Res
				End If
				Return _Aviso_Res_W
			End Get
		End Property

		Public ReadOnly Property AvisoIndenizado_Res() As AggregateParameter
			Get
				If _AvisoIndenizado_Res_W Is Nothing Then
					_AvisoIndenizado_Res_W = TearOff.AvisoIndenizado_Res
				End If
				Return _AvisoIndenizado_Res_W
			End Get
		End Property

		''' <summary>
		''' The tear-off ends up the same whether this property is read first or TearOff is read
		''' directly beforehand. In the second case this getter finds the tear-off already built and
		''' only fetches QtdeDiasAviso_Res from it.
		''' </summary>
		Public ReadOnly Property QtdeDiasAviso_Res() As AggregateParameter
			Get
				If _QtdeDiasAviso_Res_W Is Nothing Then
					_QtdeDiasAviso_Res_W = TearOff.QtdeDiasAviso_Res
				End If
				Return _QtdeDiasAviso_Res_W
			End Get
		End Property

		Public ReadOnly Property IndMesConvencao_Res() As AggregateParameter
			Get
				If _IndMesConvencao_Res_W Is Nothing Then
					_IndMesConvencao_Res_W = TearOff.IndMesConvencao_Res
				End If
				Return _IndMesConvencao_Res_W
			End Get
		End Property

		Public ReadOnly Property FimContratoExperiencia_Res() As AggregateParameter
			Get
				If _FimContratoExperiencia_Res_W Is Nothing Then
					_FimContratoExperiencia_Res_W = TearOff.FimContratoExperiencia_Res
				End If
				Return _FimContratoExperiencia_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorAdiantamento_Res() As AggregateParameter
			Get
				If _ValorAdiantamento_Res_W Is Nothing Then
					_ValorAdiantamento_Res_W = TearOff.ValorAdiantamento_Res
				End If
				Return _ValorAdiantamento_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorFGTSAnt_Res() As AggregateParameter
			Get
				If _ValorFGTSAnt_Res_W Is Nothing Then
					_ValorFGTSAnt_Res_W = TearOff.ValorFGTSAnt_Res
				End If
				Return _ValorFGTSAnt_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorFGTSMulta_Res() As AggregateParameter
			Get
				If _ValorFGTSMulta_Res_W Is Nothing Then
					_ValorFGTSMulta_Res_W = TearOff.ValorFGTSMulta_Res
				End If
				Return _ValorFGTSMulta_Res_W
			End Get
		End Property

		''' <summary>
		''' The tear-off's QtdeHoraTrab_Res member alone decides which parameter comes back. This
		''' getter adds no check or conversion of its own; it only stores and returns the result.
		''' </summary>
		Public ReadOnly Property QtdeHoraTrab_Res() As AggregateParameter
			Get
				If _QtdeHoraTrab_Res_W Is Nothing Then
					_QtdeHoraTrab_Res_W = TearOff.QtdeHoraTrab_Res
				End If
				Return _QtdeHoraTrab_Res_W
			End Get
		End Property

		''' <summary>
		''' The cache is per clause. A new AggregateClause starts with this field at Nothing and
		''' gets its own parameter from its own tear-off.
		''' </summary>
		Public ReadOnly Property ValorSalario_Res() As AggregateParameter
			Get
				If _ValorSalario_Res_W Is Nothing Then
					_ValorSalario_Res_W = TearOff.ValorSalario_Res
				End If
				Return _ValorSalario_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorMedias_Res() As AggregateParameter
			Get
				If _ValorMedias_Res_W Is Nothing Then
					_ValorMedias_Res_W = TearOff.ValorMedias_Res
				End If
				Return _ValorMedias_Res_W
			End Get
		End Property

		Public ReadOnly Property Semana_Res() As AggregateParameter
			Get
				If _Semana_Res_W Is Nothing Then
					_Semana_Res_W = TearOff.Semana_Res
				End If
				Return _Semana_Res_W
			End Get
		End Property

		Public ReadOnly Property DataMedia_Res() As AggregateParameter
			Get
				If _DataMedia_Res_W Is Nothing Then
					_DataMedia_Res_W = TearOff.DataMedia_Res
				End If
				Return _DataMedia_Res_W
			End Get
		End Property

		Public ReadOnly Property CalculaDSR_Res() As AggregateParameter
			Get
				If _CalculaDSR_Res_W Is Nothing Then
					_CalculaDSR_Res_W = TearOff.CalculaDSR_Res
				End If
				Return _CalculaDSR_Res_W
			End Get
		End Property

		Public ReadOnly Property NumMesesMedia_Res() As AggregateParameter
			Get
				If _NumMesesMedia_Res_W Is Nothing Then
					_NumMesesMedia_Res_W = TearOff.NumMesesMedia_Res
				End If
				Return _NumMesesMedia_Res_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasDSR_Res() As AggregateParameter
			Get
				If _QtdeDiasDSR_Res_W Is Nothing Then
					_QtdeDiasDSR_Res_W = TearOff.QtdeDiasDSR_Res
				End If
				Return _QtdeDiasDSR_Res_W
			End Get
		End Property

		Public ReadOnly Property DescValeTrans_Res() As AggregateParameter
			Get
				If _DescValeTrans_Res_W Is Nothing Then
					_DescValeTrans_Res_W = TearOff.DescValeTrans_Res
				End If
				Return _DescValeTrans_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorFixo_Res() As AggregateParameter
			Get
				If _ValorFixo_Res_W Is Nothing Then
					_ValorFixo_Res_W = TearOff.ValorFixo_Res
				End If
				Return _ValorFixo_Res_W
			End Get
		End Property

		Public ReadOnly Property PagaDecTerceiro_Res() As AggregateParameter
			Get
				If _PagaDecTerceiro_Res_W Is Nothing Then
					_PagaDecTerceiro_Res_W = TearOff.PagaDecTerceiro_Res
				End If
				Return _PagaDecTerceiro_Res_W
			End Get
		End Property

		''' <summary>
		''' Example on a fresh clause: reading CodSaqueFGTS_Res, then NumProc_Res, then
		''' CodSaqueFGTS_Res again makes one tear-off and two tear-off member calls, and returns the
		''' first object on both reads of CodSaqueFGTS_Res.
		''' </summary>
		Public ReadOnly Property CodSaqueFGTS_Res() As AggregateParameter
			Get
				If _CodSaqueFGTS_Res_W Is Nothing Then
					_CodSaqueFGTS_Res_W = TearOff.CodSaqueFGTS_Res
				End If
				Return _CodSaqueFGTS_Res_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasFerColetivas_Res() As AggregateParameter
			Get
				If _QtdeDiasFerColetivas_Res_W Is Nothing Then
					_QtdeDiasFerColetivas_Res_W = TearOff.QtdeDiasFerColetivas_Res
				End If
				Return _QtdeDiasFerColetivas_Res_W
			End Get
		End Property

		Public ReadOnly Property HorasExtras_Res() As AggregateParameter
			Get
				If _HorasExtras_Res_W Is Nothing Then
					_HorasExtras_Res_W = TearOff.HorasExtras_Res
				End If
				Return _HorasExtras_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorMediasFerias_Res() As AggregateParameter
			Get
				If _ValorMediasFerias_Res_W Is Nothing Then
					_ValorMediasFerias_Res_W = TearOff.ValorMediasFerias_Res
				End If
				Return _ValorMediasFerias_Res_W
			End Get
		End Property

		Public ReadOnly Property MesAntFechado_Res() As AggregateParameter
			Get
				If _MesAntFechado_Res_W Is Nothing Then
					_MesAntFechado_Res_W = TearOff.MesAntFechado_Res
				End If
				Return _MesAntFechado_Res_W
			End Get
		End Property

		Public ReadOnly Property PagaMedia_Res() As AggregateParameter
			Get
				If _PagaMedia_Res_W Is Nothing Then
					_PagaMedia_Res_W = TearOff.PagaMedia_Res
				End If
				Return _PagaMedia_Res_W
			End Get
		End Property

		Public ReadOnly Property TodosMeses_Res() As AggregateParameter
			Get
				If _TodosMeses_Res_W Is Nothing Then
					_TodosMeses_Res_W = TearOff.TodosMeses_Res
				End If
				Return _TodosMeses_Res_W
			End Get
		End Property

		Public ReadOnly Property ValeTransSalBase_Res() As AggregateParameter
			Get
				If _ValeTransSalBase_Res_W Is Nothing Then
					_ValeTransSalBase_Res_W = TearOff.ValeTransSalBase_Res
				End If
				Return _ValeTransSalBase_Res_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasTrab_Res() As AggregateParameter
			Get
				If _QtdeDiasTrab_Res_W Is Nothing Then
					_QtdeDiasTrab_Res_W = TearOff.QtdeDiasTrab_Res
				End If
				Return _QtdeDiasTrab_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorProvento_Res() As AggregateParameter
			Get
				If _ValorProvento_Res_W Is Nothing Then
					_ValorProvento_Res_W = TearOff.ValorProvento_Res
				End If
				Return _ValorProvento_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorDesconto_Res() As AggregateParameter
			Get
				If _ValorDesconto_Res_W Is Nothing Then
					_ValorDesconto_Res_W = TearOff.ValorDesconto_Res
				End If
				Return _ValorDesconto_Res_W
			End Get
		End Property

		''' <summary>
		''' The getter hands back the cached object itself, so any two callers reading
		''' ValorLiquido_Res from the same clause share one parameter and see each other's changes
		''' to it.
		''' </summary>
		Public ReadOnly Property ValorLiquido_Res() As AggregateParameter
			Get
				If _ValorLiquido_Res_W Is Nothing Then
					_ValorLiquido_Res_W = TearOff.ValorLiquido_Res
				End If
				Return _ValorLiquido_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorFGTS_Res() As AggregateParameter
			Get
				If _ValorFGTS_Res_W Is Nothing Then
					_ValorFGTS_Res_W = TearOff.ValorFGTS_Res
				End If
				Return _ValorFGTS_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorTribINSS_Res() As AggregateParameter
			Get
				If _ValorTribINSS_Res_W Is Nothing Then
					_ValorTribINSS_Res_W = TearOff.ValorTribINSS_Res
				End If
				Return _ValorTribINSS_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorTribFGTS_Res() As AggregateParameter
			Get
				If _ValorTribFGTS_Res_W Is Nothing Then
					_ValorTribFGTS_Res_W = TearOff.ValorTribFGTS_Res
				End If
				Return _ValorTribFGTS_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorTribIRRF_Res() As AggregateParameter
			Get
				If _ValorTribIRRF_Res_W Is Nothing Then
					_ValorTribIRRF_Res_W = TearOff.ValorTribIRRF_Res
				End If
				Return _ValorTribIRRF_Res_W
			End Get
		End Property

		Public ReadOnly Property QtdeFaltas_Res() As AggregateParameter
			Get
				If _QtdeFaltas_Res_W Is Nothing Then
					_QtdeFaltas_Res_W = TearOff.QtdeFaltas_Res
				End If
				Return _QtdeFaltas_Res_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqIRRF_Res() As AggregateParameter
			Get
				If _PorcAliqIRRF_Res_W Is Nothing Then
					_PorcAliqIRRF_Res_W = TearOff.PorcAliqIRRF_Res
				End If
				Return _PorcAliqIRRF_Res_W
			End Get
		End Property

		Public ReadOnly Property QtdeHoraExt_Res() As AggregateParameter
			Get
				If _QtdeHoraExt_Res_W Is Nothing Then
					_QtdeHoraExt_Res_W = TearOff.QtdeHoraExt_Res
				End If
				Return _QtdeHoraExt_Res_W
			End Get
		End Property

		Public ReadOnly Property QtdeMesDecTerc_Res() As AggregateParameter
			Get
				If _QtdeMesDecTerc_Res_W Is Nothing Then
					_QtdeMesDecTerc_Res_W = TearOff.QtdeMesDecTerc_Res
				End If
				Return _QtdeMesDecTerc_Res_W
			End Get
		End Property

		Public ReadOnly Property QtdeMesesFerias_Res() As AggregateParameter
			Get
				If _QtdeMesesFerias_Res_W Is Nothing Then
					_QtdeMesesFerias_Res_W = TearOff.QtdeMesesFerias_Res
				End If
				Return _QtdeMesesFerias_Res_W
			End Get
		End Property

		''' <summary>
		''' Example: when ValorBaseFerias_Res and ValorBaseDecTerc_Res are each read once on a fresh
		''' clause, two cache fields are set and one tear-off exists. A third read of either returns
		''' its stored object with no tear-off call.
		''' </summary>
		Public ReadOnly Property ValorBaseFerias_Res() As AggregateParameter
			Get
				If _ValorBaseFerias_Res_W Is Nothing Then
					_ValorBaseFerias_Res_W = TearOff.ValorBaseFerias_Res
				End If
				Return _ValorBaseFerias_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorBaseDecTerc_Res() As AggregateParameter
			Get
				If _ValorBaseDecTerc_Res_W Is Nothing Then
					_ValorBaseDecTerc_Res_W = TearOff.ValorBaseDecTerc_Res
				End If
				Return _ValorBaseDecTerc_Res_W
			End Get
		End Property

		Public ReadOnly Property ValorFGTSDecTerc_Res() As AggregateParameter
			Get
				If _ValorFGTSDecTerc_Res_W Is Nothing Then
					_ValorFGTSDecTerc_Res_W = TearOff.ValorFGTSDecTerc_Res
				End If
				Return _ValorFGTSDecTerc_Res_W
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As AggregateParameter
			Get
				If _Complementar_Res_W Is Nothing Then
					_Complementar_Res_W = TearOff.Complementar_Res
				End If
				Return _Complementar_Res_W
			End Get
		End Property

		''' <summary>
		''' NumProc_Res is the last field property in this class. Its getter follows the same
		''' pattern and fills only _NumProc_Res_W.
		''' </summary>
		Public ReadOnly Property NumProc_Res() As AggregateParameter
			Get
				If _NumProc_Res_W Is Nothing Then
					_NumProc_Res_W = TearOff.NumProc_Res
				End If
				Return _NumProc_Res_W
			End Get
		End Property

		''' <summary>
		''' Per-field caches, all starting as Nothing. Each name is the field name with a
		''' leading underscore and a _W suffix. A property must use only its own cache field: if
		''' two properties shared one, whichever was read first would decide the parameter both
		''' return.
		''' </summary>
		Private _NumCapRH_Res_W As AggregateParameter = Nothing
		''' <summary>
		''' Each of these fields is written only by the getter with the matching name, and only on a
		''' read where it was still Nothing. After that, that getter leaves it unchanged.
		''' </summary>
		Private _Num_Res_W As AggregateParameter = Nothing
		Private _DataRescisao_Res_W As AggregateParameter = Nothing
		Private _DataAviso_Res_W As AggregateParameter = Nothing
		Private _QtdeFerias_Res_W As AggregateParameter = Nothing
		Private _ValorTetoINSS_Res_W As AggregateParameter = Nothing
		Private _IndenizacaoAviso_Res_W As AggregateParameter = Nothing
		Private _Aviso_Res_W As AggregateParameter = Nothing
		Private _AvisoIndenizado_Res_W As AggregateParameter = Nothing
		Private _QtdeDiasAviso_Res_W As AggregateParameter = Nothing
		Private _IndMesConvencao_Res_W As AggregateParameter = Nothing
		Private _FimContratoExperiencia_Res_W As AggregateParameter = Nothing
		Private _ValorAdiantamento_Res_W As AggregateParameter = Nothing
		Private _ValorFGTSAnt_Res_W As AggregateParameter = Nothing
		Private _ValorFGTSMulta_Res_W As AggregateParameter = Nothing
		Private _QtdeHoraTrab_Res_W As AggregateParameter = Nothing
		Private _ValorSalario_Res_W As AggregateParameter = Nothing
		Private _ValorMedias_Res_W As AggregateParameter = Nothing
		Private _Semana_Res_W As AggregateParameter = Nothing
		Private _DataMedia_Res_W As AggregateParameter = Nothing
		Private _CalculaDSR_Res_W As AggregateParameter = Nothing
		Private _NumMesesMedia_Res_W As AggregateParameter = Nothing
		Private _QtdeDiasDSR_Res_W As AggregateParameter = Nothing
		Private _DescValeTrans_Res_W As AggregateParameter = Nothing
		Private _ValorFixo_Res_W As AggregateParameter = Nothing
		Private _PagaDecTerceiro_Res_W As AggregateParameter = Nothing
		Private _CodSaqueFGTS_Res_W As AggregateParameter = Nothing
		Private _QtdeDiasFerColetivas_Res_W As AggregateParameter = Nothing
		Private _HorasExtras_Res_W As AggregateParameter = Nothing
		Private _ValorMediasFerias_Res_W As AggregateParameter = Nothing
		Private _MesAntFechado_Res_W As AggregateParameter = Nothing
		Private _PagaMedia_Res_W As AggregateParameter = Nothing
		Private _TodosMeses_Res_W As AggregateParameter = Nothing
		Private _ValeTransSalBase_Res_W As AggregateParameter = Nothing
		Private _QtdeDiasTrab_Res_W As AggregateParameter = Nothing
		Private _ValorProvento_Res_W As AggregateParameter = Nothing
		Private _ValorDesconto_Res_W As AggregateParameter = Nothing
		Private _ValorLiquido_Res_W As AggregateParameter = Nothing
		Private _ValorFGTS_Res_W As AggregateParameter = Nothing
		Private _ValorTribINSS_Res_W As AggregateParameter = Nothing
		Private _ValorTribFGTS_Res_W As AggregateParameter = Nothing
		Private _ValorTribIRRF_Res_W As AggregateParameter = Nothing
		Private _QtdeFaltas_Res_W As AggregateParameter = Nothing
		Private _PorcAliqIRRF_Res_W As AggregateParameter = Nothing
		Private _QtdeHoraExt_Res_W As AggregateParameter = Nothing
		Private _QtdeMesDecTerc_Res_W As AggregateParameter = Nothing
		Private _QtdeMesesFerias_Res_W As AggregateParameter = Nothing
		Private _ValorBaseFerias_Res_W As AggregateParameter = Nothing
		Private _ValorBaseDecTerc_Res_W As AggregateParameter = Nothing
		Private _ValorFGTSDecTerc_Res_W As AggregateParameter = Nothing
		Private _Complementar_Res_W As AggregateParameter = Nothing
		Private _NumProc_Res_W As AggregateParameter = Nothing
		''' <summary>
		''' The cache fields from here to the end of the list use the same naming and also start as
		''' Nothing. Each getter above reads and fills only the field whose name matches its own.
		''' </summary>
		Private _ValorIndenizacaoAviso_Res_W As AggregateParameter = Nothing
		Private _TipoRes_Res_W As AggregateParameter = Nothing
		Private _UsrCad_Res_W As AggregateParameter = Nothing
		Private _DataCad_Res_W As AggregateParameter = Nothing
		Private _PorcAliqInss_Res_W As AggregateParameter = Nothing
		Private _ValorTribFGTSDecTerc_Res_W As AggregateParameter = Nothing
		Private _PagarFGTSSefip_Res_W As AggregateParameter = Nothing
		Private _ValorSalFamilia_Res_W As AggregateParameter = Nothing
		Private _TipoResContrato_Res_W As AggregateParameter = Nothing
		Private _UsrGerGrrf_Res_W As AggregateParameter = Nothing
		Private _DataGerGrrf_Res_W As AggregateParameter = Nothing
		Private _EmpresaProc_Res_W As AggregateParameter = Nothing
		Private _ObraProc_Res_W As AggregateParameter = Nothing
		Private _DataInicAviso_Res_W As AggregateParameter = Nothing
		Private _ValorRemuneracao_Res_W As AggregateParameter = Nothing
		Private _QtdeRemuneracao_Res_W As AggregateParameter = Nothing
		Private _DataPgto_Res_W As AggregateParameter = Nothing
		Private _TipoSaldoSalario_Res_W As AggregateParameter = Nothing
		Private _TipoCalculoFalta_Res_W As AggregateParameter = Nothing
		Private _ValorProvRemuneracao_Res_W As AggregateParameter = Nothing
		Private _ValorDescRemuneracao_Res_W As AggregateParameter = Nothing
		Private _ValorMediasDecTerc_Res_W As AggregateParameter = Nothing
		Private _DescValeTransEntregue_Res_W As AggregateParameter = Nothing
		Private _QtdeDiasUteisTrab_Res_W As AggregateParameter = Nothing
		Private _CAP_Res_W As AggregateParameter = Nothing
		Private _DataSefip_Res_W As AggregateParameter = Nothing
		Private _ValorFGTSExtrato_Res_W As AggregateParameter = Nothing
		Private _ValorMediasFeriasVenc_Res_W As AggregateParameter = Nothing
		Private _UsrAprov_Res_W As AggregateParameter = Nothing
		Private _DataAprov_Res_W As AggregateParameter = Nothing
		Private _Aprovada_Res_W As AggregateParameter = Nothing
		Private _Anexos_Res_W As AggregateParameter = Nothing
		Private _QtdeDiasUteis_Res_W As AggregateParameter = Nothing
		Private _DataPrevistaPgto_Res_W As AggregateParameter = Nothing
		Private _ValorSalBase_Res_W As AggregateParameter = Nothing
		Private _CodCargo_Res_W As AggregateParameter = Nothing
		Private _NumFunc_Res_W As AggregateParameter = Nothing
		Private _DataFimAviso_Res_W As AggregateParameter = Nothing
		Private _QtdeAvisoPrevioTrab_Res_W As AggregateParameter = Nothing
		Private _QtdeAvisoPrevioTrabDesc_Res_W As AggregateParameter = Nothing
		Private _QtdeAvisoPrevioTrabInd_Res_W As AggregateParameter = Nothing
		Private _QtdeAvisoPrevioInd_Res_W As AggregateParameter = Nothing
		Private _CodDep_Res_W As AggregateParameter = Nothing
		Private _NumReintegracao_Res_W As AggregateParameter = Nothing
		Private _NumSeqAvPr_Res_W As AggregateParameter = Nothing
		Private _DataProjetada_Res_W As AggregateParameter = Nothing
		Private _BaseBrutaIRRF_Res_W As AggregateParameter = Nothing
		Private _VlrDedIRRFPensao_Res_W As AggregateParameter = Nothing
		Private _IndicaCalculoIRRF_Res_W As AggregateParameter = Nothing
		Private _BaseBrutaIRRFDecterc_Res_W As AggregateParameter = Nothing
		Private _VlrDedIRRFPensaoDecterc_Res_W As AggregateParameter = Nothing
		Private _VlrDedIRRFDependente_Res_W As AggregateParameter = Nothing
		''' <summary>
		''' Set by the constructor to the entity passed in, Nothing included. The getters in this
		''' class never read or change it; they reach field parameters only through the tear-off.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Backing field for TearOff. It stays Nothing until that property is first read, so
		''' code in this class should go through the property rather than use this field
		''' directly.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class
	#End Region	

End Class
