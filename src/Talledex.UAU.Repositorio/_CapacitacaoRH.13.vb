' Builds equality filters on the fields of the _CapacitacaoRH query and keeps one filter object
' per field until a reset. The getters of TearOffWhereParameter each create a new WhereParameter
' and register it with the entity's Query through AddWhereParemeter. They reach that entity
' through the WhereClause they were given. The WhereClause properties read a tear-off member only
' while their backing field is Nothing, then keep handing back the stored object. WhereClauseReset
' sets those backing fields to Nothing and then flushes the query's where parameters, so the next
' property read starts a new filter. The entity and its Query must exist before any filter is read
' or the clause is reset.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Tear-off for the enclosing clause. Each getter builds a new equality filter and
			''' registers it with the query of the clause's entity. The clause is kept only to
			''' reach its _entity, so that entity and its Query must be set before any getter is
			''' read.
			''' </summary>
			Private _clause As _CapacitacaoRH.WhereClause

			''' <summary>
			''' A Nothing clause is not rejected here. The first getter read then fails with a
			''' NullReferenceException instead.
			''' </summary>
			Public Sub New(ByVal clause As _CapacitacaoRH.WhereClause)
				' Only the clause reference is kept. _entity is looked up through it at each
				' getter read, not here, so an entity set on the clause after this constructor
				' runs is still the one the getters use.
				_clause = clause
			End Sub

			''' <summary>
			''' Every read creates and registers another parameter, so reading this twice puts
			''' two Num_CapRH filters into the query. Callers that want a single filter should
			''' go through the cached properties on WhereClause, which read a tear-off only once
			''' per reset.
			''' </summary>
			Public ReadOnly Property Num_CapRH() As WhereParameter
				Get
					' The name string and Parameters.Num_CapRH refer to the same field. Keep
					' them together when the field is renamed. The filter starts out with
					' Operand.Equal.
					Dim where As WhereParameter = New WhereParameter("Num_CapRH", Parameters.Num_CapRH, WhereParameter.Operand.Equal)
					' Registration comes before the return, so the parameter is in the query's
					' list as soon as the getter is read, whether or not the caller uses the
					' returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets the same instance that was just passed to AddWhereParemeter.
					' Values or an operand set on it afterwards are set on that registered object,
					' not on a fresh one.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same rule as Num_CapRH: each read creates and registers one more parameter.
			''' </summary>
			Public ReadOnly Property CodPes_CapRH() As WhereParameter
				Get
					' The string "CodPes_CapRH" and Parameters.CodPes_CapRH must name the same
					' field, as with Num_CapRH. A mismatch would build a filter whose name and
					' parameter disagree. Equal is only the starting operand.
					Dim where As WhereParameter = New WhereParameter("CodPes_CapRH", Parameters.CodPes_CapRH, WhereParameter.Operand.Equal)
					' Both Query and QuerySource are read from _entity again on this call. If the
					' clause's entity is replaced between two reads, the second parameter goes to
					' the new entity's query, not the old one.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Registration has already happened by this point, so a caller that only reads
					' the property, without keeping the result, still adds a CodPes_CapRH filter.
					Return where
				End Get
			End Property

		End Class
#End Region	

		''' <summary>
		''' Lazily cached filter. The tear-off is read only while the backing field is Nothing.
		''' From first use until WhereClauseReset, every access returns the same WhereParameter
		''' object. Settings made through separate accesses therefore land on one parameter
		''' instead of several. All the field properties below follow this same pattern; a new
		''' field needs a backing field, a property like this one and a line in
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property NumFunc_CapRh() As WhereParameter 
			Get
				' Nothing is the only "not created yet" marker. WhereClauseReset puts every
				' backing field back to it, and nothing else here clears it.
				If _NumFunc_CapRh_W Is Nothing Then
					' The result is stored before it is returned, so later reads never go back
					' to the tear-off. For the tear-off getters shown above, a second read
					' would register a second parameter.
					_NumFunc_CapRh_W = TearOff.NumFunc_CapRh
				End If
				' Callers get the shared cached object, not a copy. Whatever one caller sets
				' on it is seen by every later reader until the next reset.
				Return _NumFunc_CapRh_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern as NumFunc_CapRh, with _MatFunc_CapRh_W as its store. The getter
		''' does nothing but test, fill and return that field. Any registration with the query
		''' therefore comes from what TearOff.MatFunc_CapRh does on the first read.
		''' </summary>
		Public ReadOnly Property MatFunc_CapRh() As WhereParameter 
			Get
				' Nothing is also what an unfilled field holds. If the tear-off ever hands back
				' Nothing, that result is not kept, and the next read asks the tear-off again.
				If _MatFunc_CapRh_W Is Nothing Then
					' TearOff is touched only here, on the first read after construction or after
					' WhereClauseReset. It must be usable at that moment, whenever that first read
					' happens.
					_MatFunc_CapRh_W = TearOff.MatFunc_CapRh
				End If
				' Worked case: after a reset, the first read finds the field Nothing, reads the
				' tear-off once and stores the result. The second and third reads skip the If and
				' return that stored object, so the tear-off is read once in total.
				Return _MatFunc_CapRh_W
			End Get
		End Property
		''' <summary>
		''' The property, its backing field and the tear-off member all carry the name
		''' PisPasep_CapRh. A rename has to change all three, plus the matching line in
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property PisPasep_CapRh() As WhereParameter 
			Get
				If _PisPasep_CapRh_W Is Nothing Then
					_PisPasep_CapRh_W = TearOff.PisPasep_CapRh
				End If
				Return _PisPasep_CapRh_W
			End Get
		End Property
		''' <summary>
		''' The property is ReadOnly, so callers cannot put a different object into
		''' _SerieCT_CapRh_W. Only the Nothing test here fills it, and only WhereClauseReset empties
		''' it.
		''' </summary>
		Public ReadOnly Property SerieCT_CapRh() As WhereParameter 
			Get
				If _SerieCT_CapRh_W Is Nothing Then
					_SerieCT_CapRh_W = TearOff.SerieCT_CapRh
				End If
				Return _SerieCT_CapRh_W
			End Get
		End Property
		''' <summary>
		''' Each property has its own backing field. Reading NacaoCT_CapRh fills only
		''' _NacaoCT_CapRh_W and leaves the caches of the other fields as they were.
		''' </summary>
		Public ReadOnly Property NacaoCT_CapRh() As WhereParameter 
			Get
				If _NacaoCT_CapRh_W Is Nothing Then
					_NacaoCT_CapRh_W = TearOff.NacaoCT_CapRh
				End If
				Return _NacaoCT_CapRh_W
			End Get
		End Property
		Public ReadOnly Property UfCt_CapRh() As WhereParameter 
			Get
				If _UfCt_CapRh_W Is Nothing Then
					_UfCt_CapRh_W = TearOff.UfCt_CapRh
				End If
				Return _UfCt_CapRh_W
			End Get
		End Property
		''' <summary>
		''' ContSindical_CapRh and ContSindicalMes_CapRh have separate fields and separate tear-off
		''' members. Reading one never fills or reuses the cache of the other.
		''' </summary>
		Public ReadOnly Property ContSindical_CapRh() As WhereParameter 
			Get
				If _ContSindical_CapRh_W Is Nothing Then
					_ContSindical_CapRh_W = TearOff.ContSindical_CapRh
				End If
				Return _ContSindical_CapRh_W
			End Get
		End Property
		Public ReadOnly Property ContSindicalMes_CapRh() As WhereParameter 
			Get
				If _ContSindicalMes_CapRh_W Is Nothing Then
					_ContSindicalMes_CapRh_W = TearOff.ContSindicalMes_CapRh
				End If
				Return _ContSindicalMes_CapRh_W
			End Get
		End Property
		Public ReadOnly Property ContInss_CapRh() As WhereParameter 
			Get
				If _ContInss_CapRh_W Is Nothing Then
					_ContInss_CapRh_W = TearOff.ContInss_CapRh
				End If
				Return _ContInss_CapRh_W
			End Get
		End Property
		Public ReadOnly Property OptFGTS_CapRh() As WhereParameter 
			Get
				If _OptFGTS_CapRh_W Is Nothing Then
					_OptFGTS_CapRh_W = TearOff.OptFGTS_CapRh
				End If
				Return _OptFGTS_CapRh_W
			End Get
		End Property
		''' <summary>
		''' DataOpcFgts_CapRh and DataRetFgts_CapRh are cached separately, so a filter on one does
		''' not take its values from an earlier filter on the other.
		''' </summary>
		Public ReadOnly Property DataOpcFgts_CapRh() As WhereParameter 
			Get
				If _DataOpcFgts_CapRh_W Is Nothing Then
					_DataOpcFgts_CapRh_W = TearOff.DataOpcFgts_CapRh
				End If
				Return _DataOpcFgts_CapRh_W
			End Get
		End Property
		Public ReadOnly Property DataRetFgts_CapRh() As WhereParameter 
			Get
				If _DataRetFgts_CapRh_W Is Nothing Then
					_DataRetFgts_CapRh_W = TearOff.DataRetFgts_CapRh
				End If
				Return _DataRetFgts_CapRh_W
			End Get
		End Property
		Public ReadOnly Property TipoSal_CapRh() As WhereParameter 
			Get
				If _TipoSal_CapRh_W Is Nothing Then
					_TipoSal_CapRh_W = TearOff.TipoSal_CapRh
				End If
				Return _TipoSal_CapRh_W
			End Get
		End Property
		Public ReadOnly Property HoraTrab_CapRh() As WhereParameter 
			Get
				If _HoraTrab_CapRh_W Is Nothing Then
					_HoraTrab_CapRh_W = TearOff.HoraTrab_CapRh
				End If
				Return _HoraTrab_CapRh_W
			End Get
		End Property
		Public ReadOnly Property DataRescisao_CapRh() As WhereParameter 
			Get
				If _DataRescisao_CapRh_W Is Nothing Then
					_DataRescisao_CapRh_W = TearOff.DataRescisao_CapRh
				End If
				Return _DataRescisao_CapRh_W
			End Get
		End Property
		Public ReadOnly Property AdicAdiant_CapRh() As WhereParameter 
			Get
				If _AdicAdiant_CapRh_W Is Nothing Then
					_AdicAdiant_CapRh_W = TearOff.AdicAdiant_CapRh
				End If
				Return _AdicAdiant_CapRh_W
			End Get
		End Property
		Public ReadOnly Property FeriasVenc_CapRh() As WhereParameter 
			Get
				If _FeriasVenc_CapRh_W Is Nothing Then
					_FeriasVenc_CapRh_W = TearOff.FeriasVenc_CapRh
				End If
				Return _FeriasVenc_CapRh_W
			End Get
		End Property
		Public ReadOnly Property DepIrrf_CapRh() As WhereParameter 
			Get
				If _DepIrrf_CapRh_W Is Nothing Then
					_DepIrrf_CapRh_W = TearOff.DepIrrf_CapRh
				End If
				Return _DepIrrf_CapRh_W
			End Get
		End Property
		Public ReadOnly Property DepSalFam_CapRh() As WhereParameter 
			Get
				If _DepSalFam_CapRh_W Is Nothing Then
					_DepSalFam_CapRh_W = TearOff.DepSalFam_CapRh
				End If
				Return _DepSalFam_CapRh_W
			End Get
		End Property
		Public ReadOnly Property HoraTrabSem_CapRh() As WhereParameter 
			Get
				If _HoraTrabSem_CapRh_W Is Nothing Then
					_HoraTrabSem_CapRh_W = TearOff.HoraTrabSem_CapRh
				End If
				Return _HoraTrabSem_CapRh_W
			End Get
		End Property
		''' <summary>
		''' This name ends in "Caprh" where most neighbours use "CapRh". Visual Basic ignores case
		''' in identifiers, so _BaseInss_Caprh_W and _BaseInss_CapRh_W would be one and the same
		''' field. A new field whose name differed from this one only in case would clash with it.
		''' </summary>
		Public ReadOnly Property BaseInss_Caprh() As WhereParameter 
			Get
				If _BaseInss_Caprh_W Is Nothing Then
					_BaseInss_Caprh_W = TearOff.BaseInss_Caprh
				End If
				Return _BaseInss_Caprh_W
			End Get
		End Property
		Public ReadOnly Property RecInss_CapRh() As WhereParameter 
			Get
				If _RecInss_CapRh_W Is Nothing Then
					_RecInss_CapRh_W = TearOff.RecInss_CapRh
				End If
				Return _RecInss_CapRh_W
			End Get
		End Property
		''' <summary>
		''' BaseIrrf_CapRh and RecIrrf_CapRh follow the same pairing as BaseInss_Caprh and
		''' RecInss_CapRh: four separate caches, each filled on its own first read.
		''' </summary>
		Public ReadOnly Property BaseIrrf_CapRh() As WhereParameter 
			Get
				If _BaseIrrf_CapRh_W Is Nothing Then
					_BaseIrrf_CapRh_W = TearOff.BaseIrrf_CapRh
				End If
				Return _BaseIrrf_CapRh_W
			End Get
		End Property
		Public ReadOnly Property RecIrrf_CapRh() As WhereParameter 
			Get
				If _RecIrrf_CapRh_W Is Nothing Then
					_RecIrrf_CapRh_W = TearOff.RecIrrf_CapRh
				End If
				Return _RecIrrf_CapRh_W
			End Get
		End Property
		Public ReadOnly Property VerbaFixa_CapRh() As WhereParameter 
			Get
				If _VerbaFixa_CapRh_W Is Nothing Then
					_VerbaFixa_CapRh_W = TearOff.VerbaFixa_CapRh
				End If
				Return _VerbaFixa_CapRh_W
			End Get
		End Property
		Public ReadOnly Property Dependente_CapRh() As WhereParameter 
			Get
				If _Dependente_CapRh_W Is Nothing Then
					_Dependente_CapRh_W = TearOff.Dependente_CapRh
				End If
				Return _Dependente_CapRh_W
			End Get
		End Property
		Public ReadOnly Property ArredAnt_CapRh() As WhereParameter 
			Get
				If _ArredAnt_CapRh_W Is Nothing Then
					_ArredAnt_CapRh_W = TearOff.ArredAnt_CapRh
				End If
				Return _ArredAnt_CapRh_W
			End Get
		End Property
		Public ReadOnly Property NumCartao_CapRh() As WhereParameter 
			Get
				If _NumCartao_CapRh_W Is Nothing Then
					_NumCartao_CapRh_W = TearOff.NumCartao_CapRh
				End If
				Return _NumCartao_CapRh_W
			End Get
		End Property
		Public ReadOnly Property PorcAlim_CapRh() As WhereParameter 
			Get
				If _PorcAlim_CapRh_W Is Nothing Then
					_PorcAlim_CapRh_W = TearOff.PorcAlim_CapRh
				End If
				Return _PorcAlim_CapRh_W
			End Get
		End Property
		Public ReadOnly Property CartaoPonto_CapRh() As WhereParameter 
			Get
				If _CartaoPonto_CapRh_W Is Nothing Then
					_CartaoPonto_CapRh_W = TearOff.CartaoPonto_CapRh
				End If
				Return _CartaoPonto_CapRh_W
			End Get
		End Property
		Public ReadOnly Property ValFgtsAc_CapRh() As WhereParameter 
			Get
				If _ValFgtsAc_CapRh_W Is Nothing Then
					_ValFgtsAc_CapRh_W = TearOff.ValFgtsAc_CapRh
				End If
				Return _ValFgtsAc_CapRh_W
			End Get
		End Property
		Public ReadOnly Property TxConvencao_CapRh() As WhereParameter 
			Get
				If _TxConvencao_CapRh_W Is Nothing Then
					_TxConvencao_CapRh_W = TearOff.TxConvencao_CapRh
				End If
				Return _TxConvencao_CapRh_W
			End Get
		End Property
		Public ReadOnly Property ValDecTercAc_CapRh() As WhereParameter 
			Get
				If _ValDecTercAc_CapRh_W Is Nothing Then
					_ValDecTercAc_CapRh_W = TearOff.ValDecTercAc_CapRh
				End If
				Return _ValDecTercAc_CapRh_W
			End Get
		End Property
		Public ReadOnly Property ValSaldoDev_CapRh() As WhereParameter 
			Get
				If _ValSaldoDev_CapRh_W Is Nothing Then
					_ValSaldoDev_CapRh_W = TearOff.ValSaldoDev_CapRh
				End If
				Return _ValSaldoDev_CapRh_W
			End Get
		End Property
		''' <summary>
		''' The property has no argument and nothing is kept beyond the one field. Every caller in
		''' the same clause shares a single QtdeFerias_CapRh filter until the next reset.
		''' </summary>
		Public ReadOnly Property QtdeFerias_CapRh() As WhereParameter 
			Get
				If _QtdeFerias_CapRh_W Is Nothing Then
					_QtdeFerias_CapRh_W = TearOff.QtdeFerias_CapRh
				End If
				Return _QtdeFerias_CapRh_W
			End Get
		End Property
		Public ReadOnly Property NumCracha_CapRh() As WhereParameter 
			Get
				If _NumCracha_CapRh_W Is Nothing Then
					_NumCracha_CapRh_W = TearOff.NumCracha_CapRh
				End If
				Return _NumCracha_CapRh_W
			End Get
		End Property
		Public ReadOnly Property DataFerias_CapRh() As WhereParameter 
			Get
				If _DataFerias_CapRh_W Is Nothing Then
					_DataFerias_CapRh_W = TearOff.DataFerias_CapRh
				End If
				Return _DataFerias_CapRh_W
			End Get
		End Property
		Public ReadOnly Property ValeRef_CapRh() As WhereParameter 
			Get
				If _ValeRef_CapRh_W Is Nothing Then
					_ValeRef_CapRh_W = TearOff.ValeRef_CapRh
				End If
				Return _ValeRef_CapRh_W
			End Get
		End Property
		Public ReadOnly Property DataRetLic_CapRh() As WhereParameter 
			Get
				If _DataRetLic_CapRh_W Is Nothing Then
					_DataRetLic_CapRh_W = TearOff.DataRetLic_CapRh
				End If
				Return _DataRetLic_CapRh_W
			End Get
		End Property
		Public ReadOnly Property SegVida_CapRh() As WhereParameter 
			Get
				If _SegVida_CapRh_W Is Nothing Then
					_SegVida_CapRh_W = TearOff.SegVida_CapRh
				End If
				Return _SegVida_CapRh_W
			End Get
		End Property
		Public ReadOnly Property ValeTransp_CapRh() As WhereParameter 
			Get
				If _ValeTransp_CapRh_W Is Nothing Then
					_ValeTransp_CapRh_W = TearOff.ValeTransp_CapRh
				End If
				Return _ValeTransp_CapRh_W
			End Get
		End Property
		Public ReadOnly Property LivroReg_CapRh() As WhereParameter 
			Get
				If _LivroReg_CapRh_W Is Nothing Then
					_LivroReg_CapRh_W = TearOff.LivroReg_CapRh
				End If
				Return _LivroReg_CapRh_W
			End Get
		End Property
		Public ReadOnly Property FolhaReg_CapRh() As WhereParameter 
			Get
				If _FolhaReg_CapRh_W Is Nothing Then
					_FolhaReg_CapRh_W = TearOff.FolhaReg_CapRh
				End If
				Return _FolhaReg_CapRh_W
			End Get
		End Property
		Public ReadOnly Property CartTrab_CapRh() As WhereParameter 
			Get
				If _CartTrab_CapRh_W Is Nothing Then
					_CartTrab_CapRh_W = TearOff.CartTrab_CapRh
				End If
				Return _CartTrab_CapRh_W
			End Get
		End Property
		Public ReadOnly Property DataAfastCorr_CapRh() As WhereParameter 
			Get
				If _DataAfastCorr_CapRh_W Is Nothing Then
					_DataAfastCorr_CapRh_W = TearOff.DataAfastCorr_CapRh
				End If
				Return _DataAfastCorr_CapRh_W
			End Get
		End Property
		Public ReadOnly Property DvSerieCt_CapRh() As WhereParameter 
			Get
				If _DvSerieCt_CapRh_W Is Nothing Then
					_DvSerieCt_CapRh_W = TearOff.DvSerieCt_CapRh
				End If
				Return _DvSerieCt_CapRh_W
			End Get
		End Property
		Public ReadOnly Property NomeAbrev_CapRh() As WhereParameter 
			Get
				If _NomeAbrev_CapRh_W Is Nothing Then
					_NomeAbrev_CapRh_W = TearOff.NomeAbrev_CapRh
				End If
				Return _NomeAbrev_CapRh_W
			End Get
		End Property
		Public ReadOnly Property MatInss_CapRh() As WhereParameter 
			Get
				If _MatInss_CapRh_W Is Nothing Then
					_MatInss_CapRh_W = TearOff.MatInss_CapRh
				End If
				Return _MatInss_CapRh_W
			End Get
		End Property
		Public ReadOnly Property Substituicao_CapRh() As WhereParameter 
			Get
				If _Substituicao_CapRh_W Is Nothing Then
					_Substituicao_CapRh_W = TearOff.Substituicao_CapRh
				End If
				Return _Substituicao_CapRh_W
			End Get
		End Property
		''' <summary>
		''' NumHor_CapRH and NumHorTr_CapRh further down are distinct names with distinct backing
		''' fields. Mixing them up would add a filter on the wrong field.
		''' </summary>
		Public ReadOnly Property NumHor_CapRH() As WhereParameter 
			Get
				If _NumHor_CapRH_W Is Nothing Then
					_NumHor_CapRH_W = TearOff.NumHor_CapRH
				End If
				Return _NumHor_CapRH_W
			End Get
		End Property
		Public ReadOnly Property Foto_CapRH() As WhereParameter 
			Get
				If _Foto_CapRH_W Is Nothing Then
					_Foto_CapRH_W = TearOff.Foto_CapRH
				End If
				Return _Foto_CapRH_W
			End Get
		End Property
		Public ReadOnly Property AtInat_CapRH() As WhereParameter 
			Get
				If _AtInat_CapRH_W Is Nothing Then
					_AtInat_CapRH_W = TearOff.AtInat_CapRH
				End If
				Return _AtInat_CapRH_W
			End Get
		End Property
		Public ReadOnly Property Funcionario_CapRH() As WhereParameter 
			Get
				If _Funcionario_CapRH_W Is Nothing Then
					_Funcionario_CapRH_W = TearOff.Funcionario_CapRH
				End If
				Return _Funcionario_CapRH_W
			End Get
		End Property
		''' <summary>
		''' DiasContratoExp_CapRH and DiasContratoExpProrr_CapRH each keep their own cached filter.
		''' Setting a value on one leaves the other untouched.
		''' </summary>
		Public ReadOnly Property DiasContratoExp_CapRH() As WhereParameter 
			Get
				If _DiasContratoExp_CapRH_W Is Nothing Then
					_DiasContratoExp_CapRH_W = TearOff.DiasContratoExp_CapRH
				End If
				Return _DiasContratoExp_CapRH_W
			End Get
		End Property
		Public ReadOnly Property DiasContratoExpProrr_CapRH() As WhereParameter 
			Get
				If _DiasContratoExpProrr_CapRH_W Is Nothing Then
					_DiasContratoExpProrr_CapRH_W = TearOff.DiasContratoExpProrr_CapRH
				End If
				Return _DiasContratoExpProrr_CapRH_W
			End Get
		End Property
		Public ReadOnly Property Estagiario_CapRH() As WhereParameter 
			Get
				If _Estagiario_CapRH_W Is Nothing Then
					_Estagiario_CapRH_W = TearOff.Estagiario_CapRH
				End If
				Return _Estagiario_CapRH_W
			End Get
		End Property
		Public ReadOnly Property ContConfederativa_CapRh() As WhereParameter 
			Get
				If _ContConfederativa_CapRh_W Is Nothing Then
					_ContConfederativa_CapRh_W = TearOff.ContConfederativa_CapRh
				End If
				Return _ContConfederativa_CapRh_W
			End Get
		End Property
		Public ReadOnly Property ContAssociativa_CapRh() As WhereParameter 
			Get
				If _ContAssociativa_CapRh_W Is Nothing Then
					_ContAssociativa_CapRh_W = TearOff.ContAssociativa_CapRh
				End If
				Return _ContAssociativa_CapRh_W
			End Get
		End Property
		Public ReadOnly Property PorcAlimFGTSRes_CapRh() As WhereParameter 
			Get
				If _PorcAlimFGTSRes_CapRh_W Is Nothing Then
					_PorcAlimFGTSRes_CapRh_W = TearOff.PorcAlimFGTSRes_CapRh
				End If
				Return _PorcAlimFGTSRes_CapRh_W
			End Get
		End Property
		Public ReadOnly Property TipoContrato_CapRh() As WhereParameter 
			Get
				If _TipoContrato_CapRh_W Is Nothing Then
					_TipoContrato_CapRh_W = TearOff.TipoContrato_CapRh
				End If
				Return _TipoContrato_CapRh_W
			End Get
		End Property
		Public ReadOnly Property CodDep_CapRh() As WhereParameter 
			Get
				If _CodDep_CapRh_W Is Nothing Then
					_CodDep_CapRh_W = TearOff.CodDep_CapRh
				End If
				Return _CodDep_CapRh_W
			End Get
		End Property
		Public ReadOnly Property CodMovRes_CapRH() As WhereParameter 
			Get
				If _CodMovRes_CapRH_W Is Nothing Then
					_CodMovRes_CapRH_W = TearOff.CodMovRes_CapRH
				End If
				Return _CodMovRes_CapRH_W
			End Get
		End Property
		''' <summary>
		''' Like every property here, the cache check runs on each read, but only the first read
		''' after a reset does more than return the stored _DataAlt_CapRh_W.
		''' </summary>
		Public ReadOnly Property DataAlt_CapRh() As WhereParameter 
			Get
				If _DataAlt_CapRh_W Is Nothing Then
					_DataAlt_CapRh_W = TearOff.DataAlt_CapRh
				End If
				Return _DataAlt_CapRh_W
			End Get
		End Property
		Public ReadOnly Property UsrAlt_CapRh() As WhereParameter 
			Get
				If _UsrAlt_CapRh_W Is Nothing Then
					_UsrAlt_CapRh_W = TearOff.UsrAlt_CapRh
				End If
				Return _UsrAlt_CapRh_W
			End Get
		End Property
		Public ReadOnly Property EmpresaProc_CapRh() As WhereParameter 
			Get
				If _EmpresaProc_CapRh_W Is Nothing Then
					_EmpresaProc_CapRh_W = TearOff.EmpresaProc_CapRh
				End If
				Return _EmpresaProc_CapRh_W
			End Get
		End Property
		Public ReadOnly Property ObraProc_CapRh() As WhereParameter 
			Get
				If _ObraProc_CapRh_W Is Nothing Then
					_ObraProc_CapRh_W = TearOff.ObraProc_CapRh
				End If
				Return _ObraProc_CapRh_W
			End Get
		End Property
		''' <summary>
		''' The backing field name ends in "_CapRH_W", matching this property's spelling. Since case
		''' is ignored, a "CapRh" spelling elsewhere would still resolve to the same field.
		''' </summary>
		Public ReadOnly Property TipoEmissao_CapRH() As WhereParameter 
			Get
				If _TipoEmissao_CapRH_W Is Nothing Then
					_TipoEmissao_CapRH_W = TearOff.TipoEmissao_CapRH
				End If
				Return _TipoEmissao_CapRH_W
			End Get
		End Property
		Public ReadOnly Property DataEmissaoCT_CapRH() As WhereParameter 
			Get
				If _DataEmissaoCT_CapRH_W Is Nothing Then
					_DataEmissaoCT_CapRH_W = TearOff.DataEmissaoCT_CapRH
				End If
				Return _DataEmissaoCT_CapRH_W
			End Get
		End Property
		Public ReadOnly Property OcorrenciaSefip_CapRH() As WhereParameter 
			Get
				If _OcorrenciaSefip_CapRH_W Is Nothing Then
					_OcorrenciaSefip_CapRH_W = TearOff.OcorrenciaSefip_CapRH
				End If
				Return _OcorrenciaSefip_CapRH_W
			End Get
		End Property
		Public ReadOnly Property MotivoEstabilidade_CapRh() As WhereParameter 
			Get
				If _MotivoEstabilidade_CapRh_W Is Nothing Then
					_MotivoEstabilidade_CapRh_W = TearOff.MotivoEstabilidade_CapRh
				End If
				Return _MotivoEstabilidade_CapRh_W
			End Get
		End Property
		Public ReadOnly Property DataTermEstab_CapRh() As WhereParameter 
			Get
				If _DataTermEstab_CapRh_W Is Nothing Then
					_DataTermEstab_CapRh_W = TearOff.DataTermEstab_CapRh
				End If
				Return _DataTermEstab_CapRh_W
			End Get
		End Property
		Public ReadOnly Property NumEndBeneficio_CapRh() As WhereParameter 
			Get
				If _NumEndBeneficio_CapRh_W Is Nothing Then
					_NumEndBeneficio_CapRh_W = TearOff.NumEndBeneficio_CapRh
				End If
				Return _NumEndBeneficio_CapRh_W
			End Get
		End Property
		Public ReadOnly Property MatriculaBeneficio_CapRh() As WhereParameter 
			Get
				If _MatriculaBeneficio_CapRh_W Is Nothing Then
					_MatriculaBeneficio_CapRh_W = TearOff.MatriculaBeneficio_CapRh
				End If
				Return _MatriculaBeneficio_CapRh_W
			End Get
		End Property
		Public ReadOnly Property RegimeJornada_CapRh() As WhereParameter 
			Get
				If _RegimeJornada_CapRh_W Is Nothing Then
					_RegimeJornada_CapRh_W = TearOff.RegimeJornada_CapRh
				End If
				Return _RegimeJornada_CapRh_W
			End Get
		End Property
		Public ReadOnly Property NumHorTr_CapRh() As WhereParameter 
			Get
				If _NumHorTr_CapRh_W Is Nothing Then
					_NumHorTr_CapRh_W = TearOff.NumHorTr_CapRh
				End If
				Return _NumHorTr_CapRh_W
			End Get
		End Property
		Public ReadOnly Property FeriasColetivas_CapRh() As WhereParameter 
			Get
				If _FeriasColetivas_CapRh_W Is Nothing Then
					_FeriasColetivas_CapRh_W = TearOff.FeriasColetivas_CapRh
				End If
				Return _FeriasColetivas_CapRh_W
			End Get
		End Property
		''' <summary>
		''' EmpAdmissao_CapRH and ObraAdmissao_CapRH follow the same pattern as EmpresaProc_CapRh
		''' and ObraProc_CapRh above. All four are separate caches with separate tear-off members.
		''' </summary>
		Public ReadOnly Property EmpAdmissao_CapRH() As WhereParameter 
			Get
				If _EmpAdmissao_CapRH_W Is Nothing Then
					_EmpAdmissao_CapRH_W = TearOff.EmpAdmissao_CapRH
				End If
				Return _EmpAdmissao_CapRH_W
			End Get
		End Property
		Public ReadOnly Property ObraAdmissao_CapRH() As WhereParameter 
			Get
				If _ObraAdmissao_CapRH_W Is Nothing Then
					_ObraAdmissao_CapRH_W = TearOff.ObraAdmissao_CapRH
				End If
				Return _ObraAdmissao_CapRH_W
			End Get
		End Property
		Public ReadOnly Property BancoHora_CapRh() As WhereParameter 
			Get
				If _BancoHora_CapRh_W Is Nothing Then
					_BancoHora_CapRh_W = TearOff.BancoHora_CapRh
				End If
				Return _BancoHora_CapRh_W
			End Get
		End Property
		Public ReadOnly Property ContabilizaPagadora_CapRh() As WhereParameter 
			Get
				If _ContabilizaPagadora_CapRh_W Is Nothing Then
					_ContabilizaPagadora_CapRh_W = TearOff.ContabilizaPagadora_CapRh
				End If
				Return _ContabilizaPagadora_CapRh_W
			End Get
		End Property
		''' <summary>
		''' This is the last cached property in the clause. Its backing field is also the last one
		''' cleared in WhereClauseReset, so a field added after it needs a property here and a line
		''' at the end of that list.
		''' </summary>
		Public ReadOnly Property IndicaCalculoIRRF_CapRh() As WhereParameter 
			Get
				If _IndicaCalculoIRRF_CapRh_W Is Nothing Then
					_IndicaCalculoIRRF_CapRh_W = TearOff.IndicaCalculoIRRF_CapRh
				End If
				Return _IndicaCalculoIRRF_CapRh_W
			End Get
		End Property

		''' <summary>
		''' Drops every cached filter and empties the where parameters of the entity's query.
		''' Both halves are needed. Clearing only the fields would leave the old parameters in
		''' the query, and the next property read would register a new one beside them. Flushing
		''' only the query would leave the properties handing back parameters from before the
		''' flush instead of creating new ones.
		''' </summary>
		Public Sub WhereClauseReset()

			' Each backing field must appear in this list. A field missing here keeps its old
			' parameter across a reset while the query is flushed, so its property would go on
			' returning an object the reset meant to discard.
			_Num_CapRH_W = Nothing
			' These assignments only overwrite references with Nothing. Running the field clearing
			' twice in a row leaves the same state, and clearing a field that was never read is
			' harmless.
			_CodPes_CapRH_W = Nothing
			' Clearing a field here does not touch any object a caller already holds. Such an old
			' reference stays valid as an object, but later property reads will not return it.
			_DtAdimissao_CapRH_W = Nothing
			_DtDemissao_CapRH_W = Nothing
			_MotivoDemi_CapRH_W = Nothing
			_Curr_CapRH_W = Nothing
			_Anexos_CapRH_W = Nothing
			_PorcAdiant_CapRH_W = Nothing
			_Adiant_CapRH_W = Nothing
			_Empresa_CapRH_W = Nothing
			_Obra_CapRH_W = Nothing
			_CodSitR_CapRH_W = Nothing
			_CodCTrab_CapRH_W = Nothing
			_CodSitF_CapRH_W = Nothing
			_CodPesSind_CapRh_W = Nothing
			_CodRes_CapRh_W = Nothing
			_CodVinc_CapRh_W = Nothing
			_CodMov_CapRh_W = Nothing
			_CodCargo_CapRh_W = Nothing
			' From this line down, the list follows the order of the cached properties above, one
			' line per property. Keeping that order makes a skipped field easy to spot when
			' comparing the two.
			_NumFunc_CapRh_W = Nothing
			_MatFunc_CapRh_W = Nothing
			_PisPasep_CapRh_W = Nothing
			_SerieCT_CapRh_W = Nothing
			_NacaoCT_CapRh_W = Nothing
			_UfCt_CapRh_W = Nothing
			_ContSindical_CapRh_W = Nothing
			_ContSindicalMes_CapRh_W = Nothing
			_ContInss_CapRh_W = Nothing
			_OptFGTS_CapRh_W = Nothing
			_DataOpcFgts_CapRh_W = Nothing
			_DataRetFgts_CapRh_W = Nothing
			_TipoSal_CapRh_W = Nothing
			_HoraTrab_CapRh_W = Nothing
			_DataRescisao_CapRh_W = Nothing
			_AdicAdiant_CapRh_W = Nothing
			_FeriasVenc_CapRh_W = Nothing
			_DepIrrf_CapRh_W = Nothing
			_DepSalFam_CapRh_W = Nothing
			_HoraTrabSem_CapRh_W = Nothing
			' This spelling matches the BaseInss_Caprh property exactly. Since Visual Basic
			' ignores case, writing it with "CapRh" would still clear the same field.
			_BaseInss_Caprh_W = Nothing
			_RecInss_CapRh_W = Nothing
			_BaseIrrf_CapRh_W = Nothing
			_RecIrrf_CapRh_W = Nothing
			_VerbaFixa_CapRh_W = Nothing
			_Dependente_CapRh_W = Nothing
			_ArredAnt_CapRh_W = Nothing
			_NumCartao_CapRh_W = Nothing
			_PorcAlim_CapRh_W = Nothing
			_CartaoPonto_CapRh_W = Nothing
			_ValFgtsAc_CapRh_W = Nothing
			_TxConvencao_CapRh_W = Nothing
			_ValDecTercAc_CapRh_W = Nothing
			_ValSaldoDev_CapRh_W = Nothing
			_QtdeFerias_CapRh_W = Nothing
			_NumCracha_CapRh_W = Nothing
			_DataFerias_CapRh_W = Nothing
			_ValeRef_CapRh_W = Nothing
			_DataRetLic_CapRh_W = Nothing
			_SegVida_CapRh_W = Nothing
			_ValeTransp_CapRh_W = Nothing
			_LivroReg_CapRh_W = Nothing
			_FolhaReg_CapRh_W = Nothing
			_CartTrab_CapRh_W = Nothing
			_DataAfastCorr_CapRh_W = Nothing
			_DvSerieCt_CapRh_W = Nothing
			_NomeAbrev_CapRh_W = Nothing
			_MatInss_CapRh_W = Nothing
			_Substituicao_CapRh_W = Nothing
			' _NumHor_CapRH_W and _NumHorTr_CapRh_W further down are both cleared. Each has its
			' own line because each property keeps its own object.
			_NumHor_CapRH_W = Nothing
			_Foto_CapRH_W = Nothing
			_AtInat_CapRH_W = Nothing
			_Funcionario_CapRH_W = Nothing
			_DiasContratoExp_CapRH_W = Nothing
			_DiasContratoExpProrr_CapRH_W = Nothing
			_Estagiario_CapRH_W = Nothing
			_ContConfederativa_CapRh_W = Nothing
			_ContAssociativa_CapRh_W = Nothing
			_PorcAlimFGTSRes_CapRh_W = Nothing
			_TipoContrato_CapRh_W = Nothing
			_CodDep_CapRh_W = Nothing
			_CodMovRes_CapRH_W = Nothing
			_DataAlt_CapRh_W = Nothing
			_UsrAlt_CapRh_W = Nothing
			_EmpresaProc_CapRh_W = Nothing
			_ObraProc_CapRh_W = Nothing
			_TipoEmissao_CapRH_W = Nothing
			_DataEmissaoCT_CapRH_W = Nothing
			_OcorrenciaSefip_CapRH_W = Nothing
			_MotivoEstabilidade_CapRh_W = Nothing
			_DataTermEstab_CapRh_W = Nothing
			_NumEndBeneficio_CapRh_W = Nothing
			_MatriculaBeneficio_CapRh_W = Nothing
			_RegimeJornada_CapRh_W = Nothing
			_NumHorTr_CapRh_W = Nothing
			_FeriasColetivas_CapRh_W = Nothing
			_EmpAdmissao_CapRH_W = Nothing
			_ObraAdmissao_CapRH_W = Nothing
			_BancoHora_CapRh_W = Nothing
			_ContabilizaPagadora_CapRh_W = Nothing
			' The last field is cleared before the query is touched. If _entity or its Query is
			' Nothing, the flush below throws only after every field above is already Nothing, so
			' the next property reads still go back to the tear-off.
			_IndicaCalculoIRRF_CapRh_W = Nothing

			' This is the same Query that the tear-off getters register with through
			' AddWhereParemeter. After this call, the next read of any property above builds
			' and registers a fresh parameter.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class	


#End Region	

End Class
