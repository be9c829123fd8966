' Builds query pieces for the _CapacitacaoRH entity. Each aggregate tear-off property creates an
' AggregateParameter bound to one column and registers it on the entity's Query as soon as it is
' read. JoinClause wraps a JoinParameter and manages the conditions that link a joined table to
' this one. It creates its TearOffJoinParameter only when first needed and keeps each
' JoinCondition it gets from it in a per-column field, so repeated reads return the same object.
' ClearJoinConditions empties the JoinParameter's condition collection and resets those fields
' together, and AddJoinCondition reuses an existing condition with the same key instead of adding
' a second one.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
	Inherits SqlClientEntity

	#Region "Where Clause"
    Partial Public Class AggregateClause

        #Region "TearOff's"
		Partial Public Class TearOffAggregateParameter

	''' <summary>
	''' Reading this property has a side effect: a new AggregateParameter is built for the column
	''' and registered at once on the owning entity's Query, reached through the clause that created
	''' this tear-off. Reading it twice registers two parameters, so a caller that needs to set more
	''' than one thing on it should keep the returned object instead of reading the property again.
	''' </summary>
	Public ReadOnly Property MatInss_CapRh() As AggregateParameter
		Get
			' The column name string and the Parameters member are paired by hand; the string must
			' be spelled exactly as the column, including the mixed "CapRh"/"CapRH" suffix casing
			' used across these properties.
			Dim where As AggregateParameter = New AggregateParameter("MatInss_CapRh", Parameters.MatInss_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Same build-and-register pattern as MatInss_CapRh; the caller gets back the parameter that
	''' was just passed to AddAggregateParameter.
	''' </summary>
	Public ReadOnly Property Substituicao_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Substituicao_CapRh", Parameters.Substituicao_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' The name here ends in "CapRH" while the previous two end in "CapRh"; each property must copy
	''' its own column's casing rather than follow its neighbours.
	''' </summary>
	Public ReadOnly Property NumHor_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NumHor_CapRH", Parameters.NumHor_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Foto_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Foto_CapRH", Parameters.Foto_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AtInat_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("AtInat_CapRH", Parameters.AtInat_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Funcionario_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Funcionario_CapRH", Parameters.Funcionario_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DiasContratoExp_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DiasContratoExp_CapRH", Parameters.DiasContratoExp_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DiasContratoExpProrr_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DiasContratoExpProrr_CapRH", Parameters.DiasContratoExpProrr_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Estagiario_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Estagiario_CapRH", Parameters.Estagiario_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ContConfederativa_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ContConfederativa_CapRh", Parameters.ContConfederativa_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ContAssociativa_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ContAssociativa_CapRh", Parameters.ContAssociativa_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Like every tear-off property, nothing here checks whether an aggregate for this column is
	''' already on the Query, so duplicates come only from repeated reads.
	''' </summary>
	Public ReadOnly Property PorcAlimFGTSRes_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("PorcAlimFGTSRes_CapRh", Parameters.PorcAlimFGTSRes_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TipoContrato_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("TipoContrato_CapRh", Parameters.TipoContrato_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodDep_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CodDep_CapRh", Parameters.CodDep_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodMovRes_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CodMovRes_CapRH", Parameters.CodMovRes_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataAlt_CapRh", Parameters.DataAlt_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("UsrAlt_CapRh", Parameters.UsrAlt_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property EmpresaProc_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("EmpresaProc_CapRh", Parameters.EmpresaProc_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ObraProc_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ObraProc_CapRh", Parameters.ObraProc_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' No validation happens here; the new parameter starts with whatever defaults
	''' AggregateParameter gives it and is already registered before the caller sets anything.
	''' </summary>
	Public ReadOnly Property TipoEmissao_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("TipoEmissao_CapRH", Parameters.TipoEmissao_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataEmissaoCT_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataEmissaoCT_CapRH", Parameters.DataEmissaoCT_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property OcorrenciaSefip_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("OcorrenciaSefip_CapRH", Parameters.OcorrenciaSefip_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property MotivoEstabilidade_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("MotivoEstabilidade_CapRh", Parameters.MotivoEstabilidade_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataTermEstab_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataTermEstab_CapRh", Parameters.DataTermEstab_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumEndBeneficio_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NumEndBeneficio_CapRh", Parameters.NumEndBeneficio_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property MatriculaBeneficio_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("MatriculaBeneficio_CapRh", Parameters.MatriculaBeneficio_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Same pattern: construct with the literal column name, register on the entity's Query,
	''' return.
	''' </summary>
	Public ReadOnly Property RegimeJornada_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("RegimeJornada_CapRh", Parameters.RegimeJornada_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumHorTr_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NumHorTr_CapRh", Parameters.NumHorTr_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property FeriasColetivas_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("FeriasColetivas_CapRh", Parameters.FeriasColetivas_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property EmpAdmissao_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("EmpAdmissao_CapRH", Parameters.EmpAdmissao_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ObraAdmissao_CapRH() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ObraAdmissao_CapRH", Parameters.ObraAdmissao_CapRH)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property BancoHora_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("BancoHora_CapRh", Parameters.BancoHora_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ContabilizaPagadora_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ContabilizaPagadora_CapRh", Parameters.ContabilizaPagadora_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Last aggregate property of this block; a new column needs its own property with the same
	''' three steps, in the same order, so it is registered before being returned.
	''' </summary>
	Public ReadOnly Property IndicaCalculoIRRF_CapRh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("IndicaCalculoIRRF_CapRh", Parameters.IndicaCalculoIRRF_CapRh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		End Class

		
		#End Region	'End of TearOffAggregateParameter class

	End Class

	#End Region
	
	#Region "Fluent Join Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause

        ''' <summary>
        ''' The join this clause configures; result columns and join conditions are stored on this
        ''' object, not on the clause itself.
        ''' </summary>
        Private _joinparameter As JoinParameter
		''' <summary>
		''' Starts as Nothing and is filled on the first read of TearOff, after which every
		''' condition property shares that one instance.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' The clause keeps the given JoinParameter and never replaces it, so every later call acts
		''' on this same join.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Creates the tear-off on first use. For example, the first read of Num_CapRH builds it,
		''' and a later read of CodPes_CapRH reuses the same instance.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				' Nothing in this class resets _tearOff, so ClearJoinConditions leaves the
				' tear-off in place and clears only the conditions and cached fields.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Delegates to the JoinParameter, which records the column among those taken from the
		''' joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears only the result columns; the join conditions and the cached condition fields stay
		''' as they are, so use ClearJoinConditions for those.
		''' </summary>
		Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' This clears the collection in the JoinParameter. The cached fields below are also
		''' reset, so after this call the condition properties register new conditions on their
		''' next read.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The collection is cleared and the fields are nulled in the same call. If only the
			' collection were cleared, the properties would keep returning condition objects that
			' are no longer in it.
			Me._joinparameter.JoinConditions.Clear()
			' Each reset line here mirrors a cached field declared further down. A new cached
			' column needs a matching line here, or its property would hand out a stale condition
			' after a clear.
			Me._Num_CapRH_J = Nothing
			Me._CodPes_CapRH_J = Nothing
			Me._DtAdimissao_CapRH_J = Nothing
			Me._DtDemissao_CapRH_J = Nothing
			Me._MotivoDemi_CapRH_J = Nothing
			Me._Curr_CapRH_J = Nothing
			Me._Anexos_CapRH_J = Nothing
			Me._PorcAdiant_CapRH_J = Nothing
			Me._Adiant_CapRH_J = Nothing
			Me._Empresa_CapRH_J = Nothing
			Me._Obra_CapRH_J = Nothing
			Me._CodSitR_CapRH_J = Nothing
			Me._CodCTrab_CapRH_J = Nothing
			Me._CodSitF_CapRH_J = Nothing
			Me._CodPesSind_CapRh_J = Nothing
			Me._CodRes_CapRh_J = Nothing
			Me._CodVinc_CapRh_J = Nothing
			Me._CodMov_CapRh_J = Nothing
			Me._CodCargo_CapRh_J = Nothing
			Me._NumFunc_CapRh_J = Nothing
			Me._MatFunc_CapRh_J = Nothing
			Me._PisPasep_CapRh_J = Nothing
			Me._SerieCT_CapRh_J = Nothing
			Me._NacaoCT_CapRh_J = Nothing
			Me._UfCt_CapRh_J = Nothing
			Me._ContSindical_CapRh_J = Nothing
			Me._ContSindicalMes_CapRh_J = Nothing
			Me._ContInss_CapRh_J = Nothing
			Me._OptFGTS_CapRh_J = Nothing
			Me._DataOpcFgts_CapRh_J = Nothing
			Me._DataRetFgts_CapRh_J = Nothing
			Me._TipoSal_CapRh_J = Nothing
			Me._HoraTrab_CapRh_J = Nothing
			Me._DataRescisao_CapRh_J = Nothing
			Me._AdicAdiant_CapRh_J = Nothing
			Me._FeriasVenc_CapRh_J = Nothing
			Me._DepIrrf_CapRh_J = Nothing
			Me._DepSalFam_CapRh_J = Nothing
			Me._HoraTrabSem_CapRh_J = Nothing
			Me._BaseInss_Caprh_J = Nothing
			Me._RecInss_CapRh_J = Nothing
			Me._BaseIrrf_CapRh_J = Nothing
			Me._RecIrrf_CapRh_J = Nothing
			Me._VerbaFixa_CapRh_J = Nothing
			Me._Dependente_CapRh_J = Nothing
			Me._ArredAnt_CapRh_J = Nothing
			Me._NumCartao_CapRh_J = Nothing
			Me._PorcAlim_CapRh_J = Nothing
			Me._CartaoPonto_CapRh_J = Nothing
			Me._ValFgtsAc_CapRh_J = Nothing
			Me._TxConvencao_CapRh_J = Nothing
			Me._ValDecTercAc_CapRh_J = Nothing
			Me._ValSaldoDev_CapRh_J = Nothing
			Me._QtdeFerias_CapRh_J = Nothing
			Me._NumCracha_CapRh_J = Nothing
			Me._DataFerias_CapRh_J = Nothing
			Me._ValeRef_CapRh_J = Nothing
			Me._DataRetLic_CapRh_J = Nothing
			Me._SegVida_CapRh_J = Nothing
			Me._ValeTransp_CapRh_J = Nothing
			Me._LivroReg_CapRh_J = Nothing
			Me._FolhaReg_CapRh_J = Nothing
			Me._CartTrab_CapRh_J = Nothing
			Me._DataAfastCorr_CapRh_J = Nothing
			Me._DvSerieCt_CapRh_J = Nothing
			Me._NomeAbrev_CapRh_J = Nothing
			Me._MatInss_CapRh_J = Nothing
			Me._Substituicao_CapRh_J = Nothing
			Me._NumHor_CapRH_J = Nothing
			Me._Foto_CapRH_J = Nothing
			Me._AtInat_CapRH_J = Nothing
			Me._Funcionario_CapRH_J = Nothing
			Me._DiasContratoExp_CapRH_J = Nothing
			Me._DiasContratoExpProrr_CapRH_J = Nothing
			Me._Estagiario_CapRH_J = Nothing
			Me._ContConfederativa_CapRh_J = Nothing
			Me._ContAssociativa_CapRh_J = Nothing
			Me._PorcAlimFGTSRes_CapRh_J = Nothing
			Me._TipoContrato_CapRh_J = Nothing
			Me._CodDep_CapRh_J = Nothing
			Me._CodMovRes_CapRH_J = Nothing
			Me._DataAlt_CapRh_J = Nothing
			Me._UsrAlt_CapRh_J = Nothing
			Me._EmpresaProc_CapRh_J = Nothing
			Me._ObraProc_CapRh_J = Nothing
			Me._TipoEmissao_CapRH_J = Nothing
			Me._DataEmissaoCT_CapRH_J = Nothing
			Me._OcorrenciaSefip_CapRH_J = Nothing
			Me._MotivoEstabilidade_CapRh_J = Nothing
			Me._DataTermEstab_CapRh_J = Nothing
			Me._NumEndBeneficio_CapRh_J = Nothing
			Me._MatriculaBeneficio_CapRh_J = Nothing
			Me._RegimeJornada_CapRh_J = Nothing
			Me._NumHorTr_CapRh_J = Nothing
			Me._FeriasColetivas_CapRh_J = Nothing
			Me._EmpAdmissao_CapRH_J = Nothing
			Me._ObraAdmissao_CapRH_J = Nothing
			Me._BancoHora_CapRh_J = Nothing
			Me._ContabilizaPagadora_CapRh_J = Nothing
			Me._IndicaCalculoIRRF_CapRh_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition for one column, keyed by that column, creating and
		''' registering it only if the key is not in JoinConditions yet. Operand is used only when a
		''' new condition is created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as _CapacitacaoRH.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim _FromJoinClause As String
			' With no source clause, the key is the bare parameter name with every "@" removed;
			' for example "@Num_CapRH" gives "Num_CapRH".
			If FromJoinClause is nothing then
				_FromJoinClause = ColumnParameter.Name.Replace("@", "")
			Else
                ' With a source clause, the key is qualified by that clause's joined alias in
                ' square brackets. For example, alias "c" and parameter "@Num_CapRH" give
                ' "[c].[Num_CapRH]", so the same column joined from two aliases yields two
                ' different keys.
                _FromJoinClause = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim joinLeft As JoinCondition
			' A key that is already present returns the existing condition unchanged, so an
			' Operand passed now is ignored and that condition keeps its first operand.
			If Me._joinparameter.JoinConditions.ContainsKey(_FromJoinClause) Then
                joinLeft = Me._joinparameter.JoinConditions(_FromJoinClause)
			Else
                ' The new condition takes the computed key, the column parameter and the chosen
                ' operand. It is then added through AddJoinCondition so that later calls with the
                ' same key find it.
                joinLeft = New JoinCondition(_FromJoinClause, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinLeft)
			End If

			' The returned condition is the one held in the JoinParameter's collection, whether it
			' was found or just created.
			Return joinLeft
		End Function

		''' <summary>
		''' Cached condition for this column; Nothing means it has not been fetched since
		''' construction or since the last ClearJoinConditions.
		''' </summary>
		Private _Num_CapRH_J As JoinCondition = Nothing
		Public ReadOnly Property Num_CapRH() As JoinCondition
			Get
				' The first read fetches the condition from the tear-off and later reads return
				' the cached one. That keeps one JoinCondition object per column until the cache
				' is cleared.
				If _Num_CapRH_J Is Nothing Then
					_Num_CapRH_J = TearOff.Num_CapRH
				End If

				Return _Num_CapRH_J
			End Get
		End Property

		Private _CodPes_CapRH_J As JoinCondition = Nothing
		Public ReadOnly Property CodPes_CapRH() As JoinCondition
			Get
				' Same cache-on-first-read rule as Num_CapRH, with its own field so each column is
				' cached on its own.
				If _CodPes_CapRH_J Is Nothing Then
					_CodPes_CapRH_J = TearOff.CodPes_CapRH
				End If

				Return _CodPes_CapRH_J
			End Get
		End Property

		Private _DtAdimissao_CapRH_J As JoinCondition = Nothing
		Public ReadOnly Property DtAdimissao_CapRH() As JoinCondition
			Get
				' The field name keeps the spelling "DtAdimissao" so that it lines up with the
				' reset line in ClearJoinConditions and with the TearOff member it reads.
				If _DtAdimissao_CapRH_J Is Nothing Then
					_DtAdimissao_CapRH_J = TearOff.DtAdimissao_CapRH
				End If

				Return _DtAdimissao_CapRH_J
			End Get
		End Property

		Private _DtDemissao_CapRH_J As JoinCondition = Nothing
		Public ReadOnly Property DtDemissao_CapRH() As JoinCondition
			Get
				' Same cache pattern; after ClearJoinConditions the next read goes back to
				' TearOff.DtDemissao_CapRH.
				If _DtDemissao_CapRH_J Is Nothing Then
					_DtDemissao_CapRH_J = TearOff.DtDemissao_CapRH
				End If

				Return _DtDemissao_CapRH_J
			End Get
		End Property

		Private _MotivoDemi_CapRH_J As JoinCondition = Nothing
		Public ReadOnly Property MotivoDemi_CapRH() As JoinCondition
			Get
				' Same cache pattern as the properties above.
				If _MotivoDemi_CapRH_J Is Nothing Then
					_MotivoDemi_CapRH_J = TearOff.MotivoDemi_CapRH
				End If

				Return _MotivoDemi_CapRH_J
			End Get
		End Property

		''' <summary>
		''' Cached condition field reset by ClearJoinConditions; it stays Nothing until something in
		''' the class assigns it.
		''' </summary>
		Private _Curr_CapRH_J As JoinCondition = Nothing
		

		Private _Anexos_CapRH_J As JoinCondition = Nothing
		

		Private _PorcAdiant_CapRH_J As JoinCondition = Nothing
		

		Private _Adiant_CapRH_J As JoinCondition = Nothing
		

		Private _Empresa_CapRH_J As JoinCondition = Nothing
		

		Private _Obra_CapRH_J As JoinCondition = Nothing
		

		Private _CodSitR_CapRH_J As JoinCondition = Nothing
		

		Private _CodCTrab_CapRH_J As JoinCondition = Nothing
		

		Private _CodSitF_CapRH_J As JoinCondition = Nothing
		

		''' <summary>
		''' The field names keep their column's own casing ("CapRh" here, "CapRH" above), and the
		''' reset lines in ClearJoinConditions use the same spelling.
		''' </summary>
		Private _CodPesSind_CapRh_J As JoinCondition = Nothing
		

		Private _CodRes_CapRh_J As JoinCondition = Nothing
		

		Private _CodVinc_CapRh_J As JoinCondition = Nothing
		

		Private _CodMov_CapRh_J As JoinCondition = Nothing
		

		Private _CodCargo_CapRh_J As JoinCondition = Nothing
		

		Private _NumFunc_CapRh_J As JoinCondition = Nothing
		

		Private _MatFunc_CapRh_J As JoinCondition = Nothing
		

		Private _PisPasep_CapRh_J As JoinCondition = Nothing
		

		Private _SerieCT_CapRh_J As JoinCondition = Nothing
		

		Private _NacaoCT_CapRh_J As JoinCondition = Nothing
		

		Private _UfCt_CapRh_J As JoinCondition = Nothing
		

		Private _ContSindical_CapRh_J As JoinCondition = Nothing
		

		Private _ContSindicalMes_CapRh_J As JoinCondition = Nothing
		

		Private _ContInss_CapRh_J As JoinCondition = Nothing
		

		Private _OptFGTS_CapRh_J As JoinCondition = Nothing
		

		Private _DataOpcFgts_CapRh_J As JoinCondition = Nothing
		

		Private _DataRetFgts_CapRh_J As JoinCondition = Nothing
		

		Private _TipoSal_CapRh_J As JoinCondition = Nothing
		

		Private _HoraTrab_CapRh_J As JoinCondition = Nothing
		

		Private _DataRescisao_CapRh_J As JoinCondition = Nothing
		

		Private _AdicAdiant_CapRh_J As JoinCondition = Nothing
		

		Private _FeriasVenc_CapRh_J As JoinCondition = Nothing
		

		Private _DepIrrf_CapRh_J As JoinCondition = Nothing
		

		Private _DepSalFam_CapRh_J As JoinCondition = Nothing
		

		Private _HoraTrabSem_CapRh_J As JoinCondition = Nothing
		

		''' <summary>
		''' The suffix here is spelled "Caprh", unlike its neighbours; the reset line in
		''' ClearJoinConditions uses the same spelling, and any code that touches this field must
		''' match it exactly.
		''' </summary>
		Private _BaseInss_Caprh_J As JoinCondition = Nothing
		

		Private _RecInss_CapRh_J As JoinCondition = Nothing
		

		Private _BaseIrrf_CapRh_J As JoinCondition = Nothing
		

		Private _RecIrrf_CapRh_J As JoinCondition = Nothing
		

		Private _VerbaFixa_CapRh_J As JoinCondition = Nothing
		

		Private _Dependente_CapRh_J As JoinCondition = Nothing
		

		Private _ArredAnt_CapRh_J As JoinCondition = Nothing
		

		Private _NumCartao_CapRh_J As JoinCondition = Nothing
		

		Private _PorcAlim_CapRh_J As JoinCondition = Nothing
		

		Private _CartaoPonto_CapRh_J As JoinCondition = Nothing
		

		Private _ValFgtsAc_CapRh_J As JoinCondition = Nothing
		

		Private _TxConvencao_CapRh_J As JoinCondition = Nothing
		

		Private _ValDecTercAc_CapRh_J As JoinCondition = Nothing
		

		Private _ValSaldoDev_CapRh_J As JoinCondition = Nothing
		

		Private _QtdeFerias_CapRh_J As JoinCondition = Nothing
		

		Private _NumCracha_CapRh_J As JoinCondition = Nothing
		

		Private _DataFerias_CapRh_J As JoinCondition = Nothing
		

		Private _ValeRef_CapRh_J As JoinCondition = Nothing
		

		Private _DataRetLic_CapRh_J As JoinCondition = Nothing
		

		Private _SegVida_CapRh_J As JoinCondition = Nothing
		

		Private _ValeTransp_CapRh_J As JoinCondition = Nothing
		

		Private _LivroReg_CapRh_J As JoinCondition = Nothing
		

		Private _FolhaReg_CapRh_J As JoinCondition = Nothing
		

		Private _CartTrab_CapRh_J As JoinCondition = Nothing
		

		Private _DataAfastCorr_CapRh_J As JoinCondition = Nothing
		

		Private _DvSerieCt_CapRh_J As JoinCondition = Nothing
		

		Private _NomeAbrev_CapRh_J As JoinCondition = Nothing
		

		''' <summary>
		''' Cached field for the same column as the MatInss_CapRh aggregate property above; the join
		''' cache and the aggregate parameters are kept apart and never affect each other.
		''' </summary>
		Private _MatInss_CapRh_J As JoinCondition = Nothing
		

		Private _Substituicao_CapRh_J As JoinCondition = Nothing
		

		Private _NumHor_CapRH_J As JoinCondition = Nothing
		

		Private _Foto_CapRH_J As JoinCondition = Nothing
		

		Private _AtInat_CapRH_J As JoinCondition = Nothing
		

		Private _Funcionario_CapRH_J As JoinCondition = Nothing
		

		Private _DiasContratoExp_CapRH_J As JoinCondition = Nothing
		

		Private _DiasContratoExpProrr_CapRH_J As JoinCondition = Nothing
		

		Private _Estagiario_CapRH_J As JoinCondition = Nothing
		

		Private _ContConfederativa_CapRh_J As JoinCondition = Nothing
		

		Private _ContAssociativa_CapRh_J As JoinCondition = Nothing
		

		Private _PorcAlimFGTSRes_CapRh_J As JoinCondition = Nothing
		

		Private _TipoContrato_CapRh_J As JoinCondition = Nothing
		

		Private _CodDep_CapRh_J As JoinCondition = Nothing
		

		''' <summary>
		''' The field name ends in "CapRH" while nearby fields end in "CapRh"; keep the casing when
		''' adding code that refers to it.
		''' </summary>
		Private _CodMovRes_CapRH_J As JoinCondition = Nothing
		

		Private _DataAlt_CapRh_J As JoinCondition = Nothing
		

		Private _UsrAlt_CapRh_J As JoinCondition = Nothing
		

		Private _EmpresaProc_CapRh_J As JoinCondition = Nothing
		

		Private _ObraProc_CapRh_J As JoinCondition = Nothing
		

		Private _TipoEmissao_CapRH_J As JoinCondition = Nothing
		

		Private _DataEmissaoCT_CapRH_J As JoinCondition = Nothing
		

		Private _OcorrenciaSefip_CapRH_J As JoinCondition = Nothing
		

		Private _MotivoEstabilidade_CapRh_J As JoinCondition = Nothing
		

		Private _DataTermEstab_CapRh_J As JoinCondition = Nothing
		

		Private _NumEndBeneficio_CapRh_J As JoinCondition = Nothing
		

		Private _MatriculaBeneficio_CapRh_J As JoinCondition = Nothing
		

		Private _RegimeJornada_CapRh_J As JoinCondition = Nothing
		

		Private _NumHorTr_CapRh_J As JoinCondition = Nothing
		

		Private _FeriasColetivas_CapRh_J As JoinCondition = Nothing
		

		Private _EmpAdmissao_CapRH_J As JoinCondition = Nothing
		

		Private _ObraAdmissao_CapRH_J As JoinCondition = Nothing
		

		Private _BancoHora_CapRh_J As JoinCondition = Nothing
		

		Private _ContabilizaPagadora_CapRh_J As JoinCondition = Nothing
		

		''' <summary>
		''' Last cached condition field; its reset in ClearJoinConditions is the final line of that
		''' method, and any field added after it needs a reset line there as well.
		''' </summary>
		Private _IndicaCalculoIRRF_CapRh_J As JoinCondition = Nothing
		

    End Class
	#End Region	

End Class
