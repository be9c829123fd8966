' Adds query-building pieces to the partial _Ferias entity, all acting on one BusinessEntity. Each
' where tear-off property builds an equality WhereParameter for one named column, bound to the
' matching member of Parameters. It registers that parameter with the entity's Query under the
' entity's QuerySource before returning it, so reading a property is what adds the condition. The
' AggregateClause keeps the entity given to its constructor and creates one
' TearOffAggregateParameter for itself on first use. It caches each per-column AggregateParameter
' that tear-off returns, so where reads add a parameter on every access while aggregate reads are
' fetched once per clause.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Ferias
	Inherits SqlClientEntity

	#Region "Where Clause"
    Partial Public Class WhereClause

        #Region "TearOff's"
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Reading this getter is itself the action: it builds an Equal parameter for the
			''' CodCargo_Fer column, using Parameters.CodCargo_Fer as its parameter definition, and
			''' adds it to the entity's query. Nothing is cached, so reading the property three
			''' times passes three separate parameters to AddWhereParemeter. To work with a single
			''' condition, read the property once and keep the object it returns.
			''' </summary>
			Public ReadOnly Property CodCargo_Fer() As WhereParameter
				Get
					' The column is named by a string literal, so renaming the property alone
					' leaves the column used in the condition unchanged. The comparison is fixed
					' to Equal when the parameter is constructed.
					Dim where As WhereParameter = New WhereParameter("CodCargo_Fer", Parameters.CodCargo_Fer, WhereParameter.Operand.Equal)
					' Registration goes through the owning clause to its entity rather than
					' staying on the tear-off, so the parameter lands in whichever Query and
					' QuerySource that entity holds at the moment of the read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets back the same object that was just handed to
					' AddWhereParemeter.
					Return where
				End Get
			End property

			''' <summary>
			''' Same register-on-read pattern for NumFunc_Fer: every access appends another equality
			''' parameter rather than returning an earlier one.
			''' </summary>
			Public ReadOnly Property NumFunc_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumFunc_Fer", Parameters.NumFunc_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			''' <summary>
			''' Each read adds a fresh CodDep_Fer equality parameter. Getters in this group do not
			''' depend on each other, so the order in which they are read is the order in which
			''' their parameters reach AddWhereParemeter.
			''' </summary>
			Public ReadOnly Property CodDep_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodDep_Fer", Parameters.CodDep_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			Public ReadOnly Property MediasHoraExtraSeparada_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MediasHoraExtraSeparada_Fer", Parameters.MediasHoraExtraSeparada_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			''' <summary>
			''' The Observacao_Fer condition uses Equal like every other getter in this group.
			''' </summary>
			Public ReadOnly Property Observacao_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Observacao_Fer", Parameters.Observacao_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			Public ReadOnly Property QtdeDiasLicRemunerada_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeDiasLicRemunerada_Fer", Parameters.QtdeDiasLicRemunerada_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			''' <summary>
			''' The column literal and the Parameters member both keep the lower-case suffix
			''' QtdeDiasNConsiderados_fer exactly as written, and the string passed here is the
			''' column name the parameter carries.
			''' </summary>
			Public ReadOnly Property QtdeDiasNConsiderados_fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeDiasNConsiderados_fer", Parameters.QtdeDiasNConsiderados_fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			''' <summary>
			''' AbonoDasFaltas_fer also keeps its lower-case suffix in both the literal and the
			''' Parameters member. Each read registers another parameter.
			''' </summary>
			Public ReadOnly Property AbonoDasFaltas_fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AbonoDasFaltas_fer", Parameters.AbonoDasFaltas_fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			''' <summary>
			''' DobroParcial_fer follows the same lower-case spelling and the same
			''' register-on-every-read behaviour.
			''' </summary>
			Public ReadOnly Property DobroParcial_fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DobroParcial_fer", Parameters.DobroParcial_fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			Public ReadOnly Property CalculoUmTerco_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CalculoUmTerco_Fer", Parameters.CalculoUmTerco_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			Public ReadOnly Property NumFerSemUmTerco_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumFerSemUmTerco_Fer", Parameters.NumFerSemUmTerco_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			Public ReadOnly Property RemuneracaoUmTerco_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RemuneracaoUmTerco_Fer", Parameters.RemuneracaoUmTerco_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			''' <summary>
			''' Adds an equality parameter for BaseBrutaIRRF_Fer on each read, in the same way as
			''' the columns above.
			''' </summary>
			Public ReadOnly Property BaseBrutaIRRF_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BaseBrutaIRRF_Fer", Parameters.BaseBrutaIRRF_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			Public ReadOnly Property VlrDedIRRFPensao_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlrDedIRRFPensao_Fer", Parameters.VlrDedIRRFPensao_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			Public ReadOnly Property VlrDedIRRFDependente_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlrDedIRRFDependente_Fer", Parameters.VlrDedIRRFDependente_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			Public ReadOnly Property IndicaCalculoIRRF_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IndicaCalculoIRRF_Fer", Parameters.IndicaCalculoIRRF_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

			''' <summary>
			''' DataPrevistaPgto_Fer is the last tear-off getter here. Like the rest, it builds the
			''' parameter, registers it, then returns it in that fixed order.
			''' </summary>
			Public ReadOnly Property DataPrevistaPgto_Fer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataPrevistaPgto_Fer", Parameters.DataPrevistaPgto_Fer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End property

		End Class
		#End Region	

	End Class

	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' The entity is stored as given, with no Nothing check. The tear-off created later is
		''' bound to this clause, not directly to the entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Creates the TearOffAggregateParameter on first read and returns that same instance on
		''' every later read. All column properties below share this one tear-off per clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' A Nothing field is the only sign that the tear-off has not been created yet.
				' Once assigned, it is returned unchanged.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cache for the Empresa_Fer aggregate parameter. Nothing means the tear-off has not yet
		''' been asked for it, or has returned Nothing.
		''' </summary>
		Private _Empresa_Fer_W As AggregateParameter = Nothing
		''' <summary>
		''' Asks the tear-off for Empresa_Fer only on the first read and returns the cached object
		''' afterwards. Three reads therefore call TearOff.Empresa_Fer once, whereas three reads of
		''' a where getter register three parameters. If the tear-off returns Nothing, the check
		''' stays true and the tear-off is asked again on the next read.
		''' </summary>
		Public ReadOnly Property Empresa_Fer() As AggregateParameter 
			Get
				If _Empresa_Fer_W Is Nothing Then
					' Going through the TearOff property instead of _tearOff ensures the tear-off
					' exists before its Empresa_Fer member is read.
					_Empresa_Fer_W = TearOff.Empresa_Fer
				End If
				Return _Empresa_Fer_W
			End Get
		End Property

		Private _Obra_Fer_W As AggregateParameter = Nothing
		''' <summary>
		''' Same fetch-once caching for Obra_Fer, stored in its own field so the columns never share
		''' a cached parameter.
		''' </summary>
		Public ReadOnly Property Obra_Fer() As AggregateParameter 
			Get
				If _Obra_Fer_W Is Nothing Then
					_Obra_Fer_W = TearOff.Obra_Fer
				End If
				Return _Obra_Fer_W
			End Get
		End Property

		Private _DataInicio_Fer_W As AggregateParameter = Nothing
		''' <summary>
		''' DataInicio_Fer is cached independently, so reading it has no effect on whether any other
		''' column has been fetched yet.
		''' </summary>
		Public ReadOnly Property DataInicio_Fer() As AggregateParameter 
			Get
				If _DataInicio_Fer_W Is Nothing Then
					_DataInicio_Fer_W = TearOff.DataInicio_Fer
				End If
				Return _DataInicio_Fer_W
			End Get
		End Property

		Private _DataTermino_Fer_W As AggregateParameter = Nothing
		''' <summary>
		''' DataTermino_Fer is fetched from the shared tear-off on its first read only.
		''' </summary>
		Public ReadOnly Property DataTermino_Fer() As AggregateParameter 
			Get
				If _DataTermino_Fer_W Is Nothing Then
					_DataTermino_Fer_W = TearOff.DataTermino_Fer
				End If
				Return _DataTermino_Fer_W
			End Get
		End Property

		Private _Valor_Fer_W As AggregateParameter = Nothing
		''' <summary>
		''' Valor_Fer follows the same pattern: one tear-off lookup, then the cached instance on
		''' every later read of this clause.
		''' </summary>
		Public ReadOnly Property Valor_Fer() As AggregateParameter 
			Get
				If _Valor_Fer_W Is Nothing Then
					_Valor_Fer_W = TearOff.Valor_Fer
				End If
				Return _Valor_Fer_W
			End Get
		End Property

		Private _ValAbono_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValAbono_Fer() As AggregateParameter 
			Get
				If _ValAbono_Fer_W Is Nothing Then
					_ValAbono_Fer_W = TearOff.ValAbono_Fer
				End If
				Return _ValAbono_Fer_W
			End Get
		End Property

		Private _ValAbonoParc_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValAbonoParc_Fer() As AggregateParameter 
			Get
				If _ValAbonoParc_Fer_W Is Nothing Then
					_ValAbonoParc_Fer_W = TearOff.ValAbonoParc_Fer
				End If
				Return _ValAbonoParc_Fer_W
			End Get
		End Property

		Private _ValIrrf_Fer_W As AggregateParameter = Nothing
		''' <summary>
		''' ValIrrf_Fer is cached per AggregateClause instance. A new clause starts with an empty
		''' cache and asks its own tear-off again.
		''' </summary>
		Public ReadOnly Property ValIrrf_Fer() As AggregateParameter 
			Get
				If _ValIrrf_Fer_W Is Nothing Then
					_ValIrrf_Fer_W = TearOff.ValIrrf_Fer
				End If
				Return _ValIrrf_Fer_W
			End Get
		End Property

		Private _ValInss_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValInss_Fer() As AggregateParameter 
			Get
				If _ValInss_Fer_W Is Nothing Then
					_ValInss_Fer_W = TearOff.ValInss_Fer
				End If
				Return _ValInss_Fer_W
			End Get
		End Property

		Private _ValAdiantamento_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValAdiantamento_Fer() As AggregateParameter 
			Get
				If _ValAdiantamento_Fer_W Is Nothing Then
					_ValAdiantamento_Fer_W = TearOff.ValAdiantamento_Fer
				End If
				Return _ValAdiantamento_Fer_W
			End Get
		End Property

		Private _ValAdiantDecTer_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValAdiantDecTer_Fer() As AggregateParameter 
			Get
				If _ValAdiantDecTer_Fer_W Is Nothing Then
					_ValAdiantDecTer_Fer_W = TearOff.ValAdiantDecTer_Fer
				End If
				Return _ValAdiantDecTer_Fer_W
			End Get
		End Property

		Private _ValAdicional_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValAdicional_Fer() As AggregateParameter 
			Get
				If _ValAdicional_Fer_W Is Nothing Then
					_ValAdicional_Fer_W = TearOff.ValAdicional_Fer
				End If
				Return _ValAdicional_Fer_W
			End Get
		End Property

		''' <summary>
		''' ValSalBase_Fer caches whatever the tear-off returns; the object is handed back as is on
		''' later reads.
		''' </summary>
		Private _ValSalBase_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValSalBase_Fer() As AggregateParameter 
			Get
				If _ValSalBase_Fer_W Is Nothing Then
					_ValSalBase_Fer_W = TearOff.ValSalBase_Fer
				End If
				Return _ValSalBase_Fer_W
			End Get
		End Property

		Private _PorcIrrf_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property PorcIrrf_Fer() As AggregateParameter 
			Get
				If _PorcIrrf_Fer_W Is Nothing Then
					_PorcIrrf_Fer_W = TearOff.PorcIrrf_Fer
				End If
				Return _PorcIrrf_Fer_W
			End Get
		End Property

		Private _PorcInss_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property PorcInss_Fer() As AggregateParameter 
			Get
				If _PorcInss_Fer_W Is Nothing Then
					_PorcInss_Fer_W = TearOff.PorcInss_Fer
				End If
				Return _PorcInss_Fer_W
			End Get
		End Property

		''' <summary>
		''' QtdeDias_Fer is looked up lazily like the other columns; nothing is fetched until this
		''' property is read.
		''' </summary>
		Private _QtdeDias_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property QtdeDias_Fer() As AggregateParameter 
			Get
				If _QtdeDias_Fer_W Is Nothing Then
					_QtdeDias_Fer_W = TearOff.QtdeDias_Fer
				End If
				Return _QtdeDias_Fer_W
			End Get
		End Property

		Private _QtdeFaltas_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property QtdeFaltas_Fer() As AggregateParameter 
			Get
				If _QtdeFaltas_Fer_W Is Nothing Then
					_QtdeFaltas_Fer_W = TearOff.QtdeFaltas_Fer
				End If
				Return _QtdeFaltas_Fer_W
			End Get
		End Property

		''' <summary>
		''' FeriasDefinit_Fer uses the same Nothing test, so a Nothing result from the tear-off is
		''' never cached.
		''' </summary>
		Private _FeriasDefinit_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property FeriasDefinit_Fer() As AggregateParameter 
			Get
				If _FeriasDefinit_Fer_W Is Nothing Then
					_FeriasDefinit_Fer_W = TearOff.FeriasDefinit_Fer
				End If
				Return _FeriasDefinit_Fer_W
			End Get
		End Property

		Private _ValTotalDesc_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValTotalDesc_Fer() As AggregateParameter 
			Get
				If _ValTotalDesc_Fer_W Is Nothing Then
					_ValTotalDesc_Fer_W = TearOff.ValTotalDesc_Fer
				End If
				Return _ValTotalDesc_Fer_W
			End Get
		End Property

		Private _ValAssiduidade_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValAssiduidade_Fer() As AggregateParameter 
			Get
				If _ValAssiduidade_Fer_W Is Nothing Then
					_ValAssiduidade_Fer_W = TearOff.ValAssiduidade_Fer
				End If
				Return _ValAssiduidade_Fer_W
			End Get
		End Property

		Private _ValFerDobro_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValFerDobro_Fer() As AggregateParameter 
			Get
				If _ValFerDobro_Fer_W Is Nothing Then
					_ValFerDobro_Fer_W = TearOff.ValFerDobro_Fer
				End If
				Return _ValFerDobro_Fer_W
			End Get
		End Property

		Private _ValAbonoDobro_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValAbonoDobro_Fer() As AggregateParameter 
			Get
				If _ValAbonoDobro_Fer_W Is Nothing Then
					_ValAbonoDobro_Fer_W = TearOff.ValAbonoDobro_Fer
				End If
				Return _ValAbonoDobro_Fer_W
			End Get
		End Property

		Private _ValMedias_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValMedias_Fer() As AggregateParameter 
			Get
				If _ValMedias_Fer_W Is Nothing Then
					_ValMedias_Fer_W = TearOff.ValMedias_Fer
				End If
				Return _ValMedias_Fer_W
			End Get
		End Property

		''' <summary>
		''' QtdeDiasCol_Fer has its own backing field, declared directly above the property like
		''' every cached column in this group.
		''' </summary>
		Private _QtdeDiasCol_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property QtdeDiasCol_Fer() As AggregateParameter 
			Get
				If _QtdeDiasCol_Fer_W Is Nothing Then
					_QtdeDiasCol_Fer_W = TearOff.QtdeDiasCol_Fer
				End If
				Return _QtdeDiasCol_Fer_W
			End Get
		End Property

		Private _MediaHoraExtra_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property MediaHoraExtra_Fer() As AggregateParameter 
			Get
				If _MediaHoraExtra_Fer_W Is Nothing Then
					_MediaHoraExtra_Fer_W = TearOff.MediaHoraExtra_Fer
				End If
				Return _MediaHoraExtra_Fer_W
			End Get
		End Property

		Private _ValGratificacao_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValGratificacao_Fer() As AggregateParameter 
			Get
				If _ValGratificacao_Fer_W Is Nothing Then
					_ValGratificacao_Fer_W = TearOff.ValGratificacao_Fer
				End If
				Return _ValGratificacao_Fer_W
			End Get
		End Property

		Private _ValLicencaRemun_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValLicencaRemun_Fer() As AggregateParameter 
			Get
				If _ValLicencaRemun_Fer_W Is Nothing Then
					_ValLicencaRemun_Fer_W = TearOff.ValLicencaRemun_Fer
				End If
				Return _ValLicencaRemun_Fer_W
			End Get
		End Property

		''' <summary>
		''' DataPgto_Fer is read from the tear-off once and then served from _DataPgto_Fer_W.
		''' </summary>
		Private _DataPgto_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property DataPgto_Fer() As AggregateParameter 
			Get
				If _DataPgto_Fer_W Is Nothing Then
					_DataPgto_Fer_W = TearOff.DataPgto_Fer
				End If
				Return _DataPgto_Fer_W
			End Get
		End Property

		Private _UsrCad_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property UsrCad_Fer() As AggregateParameter 
			Get
				If _UsrCad_Fer_W Is Nothing Then
					_UsrCad_Fer_W = TearOff.UsrCad_Fer
				End If
				Return _UsrCad_Fer_W
			End Get
		End Property

		Private _DataCad_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property DataCad_Fer() As AggregateParameter 
			Get
				If _DataCad_Fer_W Is Nothing Then
					_DataCad_Fer_W = TearOff.DataCad_Fer
				End If
				Return _DataCad_Fer_W
			End Get
		End Property

		''' <summary>
		''' NumFer_Fer is cached in the same way; reading it repeatedly does not touch the tear-off
		''' again.
		''' </summary>
		Private _NumFer_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property NumFer_Fer() As AggregateParameter 
			Get
				If _NumFer_Fer_W Is Nothing Then
					_NumFer_Fer_W = TearOff.NumFer_Fer
				End If
				Return _NumFer_Fer_W
			End Get
		End Property

		Private _NumCapRH_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property NumCapRH_Fer() As AggregateParameter 
			Get
				If _NumCapRH_Fer_W Is Nothing Then
					_NumCapRH_Fer_W = TearOff.NumCapRH_Fer
				End If
				Return _NumCapRH_Fer_W
			End Get
		End Property

		Private _DataAnoAq_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property DataAnoAq_Fer() As AggregateParameter 
			Get
				If _DataAnoAq_Fer_W Is Nothing Then
					_DataAnoAq_Fer_W = TearOff.DataAnoAq_Fer
				End If
				Return _DataAnoAq_Fer_W
			End Get
		End Property

		Private _Coletiva_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property Coletiva_Fer() As AggregateParameter 
			Get
				If _Coletiva_Fer_W Is Nothing Then
					_Coletiva_Fer_W = TearOff.Coletiva_Fer
				End If
				Return _Coletiva_Fer_W
			End Get
		End Property

		''' <summary>
		''' NumProc_Fer is fetched from the tear-off on its first read and reused afterwards.
		''' </summary>
		Private _NumProc_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property NumProc_Fer() As AggregateParameter 
			Get
				If _NumProc_Fer_W Is Nothing Then
					_NumProc_Fer_W = TearOff.NumProc_Fer
				End If
				Return _NumProc_Fer_W
			End Get
		End Property

		Private _DescVerbaFixa_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property DescVerbaFixa_Fer() As AggregateParameter 
			Get
				If _DescVerbaFixa_Fer_W Is Nothing Then
					_DescVerbaFixa_Fer_W = TearOff.DescVerbaFixa_Fer
				End If
				Return _DescVerbaFixa_Fer_W
			End Get
		End Property

		Private _CalcDsrHxAdicNot_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property CalcDsrHxAdicNot_Fer() As AggregateParameter 
			Get
				If _CalcDsrHxAdicNot_Fer_W Is Nothing Then
					_CalcDsrHxAdicNot_Fer_W = TearOff.CalcDsrHxAdicNot_Fer
				End If
				Return _CalcDsrHxAdicNot_Fer_W
			End Get
		End Property

		Private _CalcSobPerAquisitivo_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property CalcSobPerAquisitivo_Fer() As AggregateParameter 
			Get
				If _CalcSobPerAquisitivo_Fer_W Is Nothing Then
					_CalcSobPerAquisitivo_Fer_W = TearOff.CalcSobPerAquisitivo_Fer
				End If
				Return _CalcSobPerAquisitivo_Fer_W
			End Get
		End Property

		''' <summary>
		''' EmpresaProc_Fer has a cache separate from Empresa_Fer even though the names overlap;
		''' each column keeps its own _W field.
		''' </summary>
		Private _EmpresaProc_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property EmpresaProc_Fer() As AggregateParameter 
			Get
				If _EmpresaProc_Fer_W Is Nothing Then
					_EmpresaProc_Fer_W = TearOff.EmpresaProc_Fer
				End If
				Return _EmpresaProc_Fer_W
			End Get
		End Property

		Private _ObraProc_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ObraProc_Fer() As AggregateParameter 
			Get
				If _ObraProc_Fer_W Is Nothing Then
					_ObraProc_Fer_W = TearOff.ObraProc_Fer
				End If
				Return _ObraProc_Fer_W
			End Get
		End Property

		''' <summary>
		''' ValTribFgtsD_Fer is the last column here that pairs a backing field with a lazy
		''' property.
		''' </summary>
		Private _ValTribFgtsD_Fer_W As AggregateParameter = Nothing
		Public ReadOnly Property ValTribFgtsD_Fer() As AggregateParameter 
			Get
				If _ValTribFgtsD_Fer_W Is Nothing Then
					_ValTribFgtsD_Fer_W = TearOff.ValTribFgtsD_Fer
				End If
				Return _ValTribFgtsD_Fer_W
			End Get
		End Property

		''' <summary>
		''' Cache fields for further aggregate columns, starting at Nothing and named with the same
		''' _W suffix as the cached fields above.
		''' </summary>
		Private _ValFgtsD_Fer_W As AggregateParameter = Nothing
		Private _LicencaRemunerada_Fer_W As AggregateParameter = Nothing
		Private _CAP_Fer_W As AggregateParameter = Nothing
		Private _ValTribIrrf_Fer_W As AggregateParameter = Nothing
		Private _AbonoAntesDepois_Fer_W As AggregateParameter = Nothing
		Private _QtdeDiasAbono_Fer_W As AggregateParameter = Nothing
		Private _AvosInteiroFracionado_Fer_W As AggregateParameter = Nothing
		Private _FeriasConvencao_Fer_W As AggregateParameter = Nothing
		Private _DataIniFerias_Fer_W As AggregateParameter = Nothing
		Private _DataFimFerias_Fer_W As AggregateParameter = Nothing
		''' <summary>
		''' These fields are named after the same columns the where tear-off builds parameters for,
		''' from CodCargo_Fer through DataPrevistaPgto_Fer.
		''' </summary>
		Private _CodCargo_Fer_W As AggregateParameter = Nothing
		Private _NumFunc_Fer_W As AggregateParameter = Nothing
		Private _CodDep_Fer_W As AggregateParameter = Nothing
		Private _MediasHoraExtraSeparada_Fer_W As AggregateParameter = Nothing
		Private _Observacao_Fer_W As AggregateParameter = Nothing
		Private _QtdeDiasLicRemunerada_Fer_W As AggregateParameter = Nothing
		''' <summary>
		''' Field names keep the lower-case suffix of their columns exactly, matching the spelling
		''' in the where tear-off getters.
		''' </summary>
		Private _QtdeDiasNConsiderados_fer_W As AggregateParameter = Nothing
		Private _AbonoDasFaltas_fer_W As AggregateParameter = Nothing
		Private _DobroParcial_fer_W As AggregateParameter = Nothing
		Private _CalculoUmTerco_Fer_W As AggregateParameter = Nothing
		Private _NumFerSemUmTerco_Fer_W As AggregateParameter = Nothing
		Private _RemuneracaoUmTerco_Fer_W As AggregateParameter = Nothing
		Private _BaseBrutaIRRF_Fer_W As AggregateParameter = Nothing
		Private _VlrDedIRRFPensao_Fer_W As AggregateParameter = Nothing
		Private _VlrDedIRRFDependente_Fer_W As AggregateParameter = Nothing
		Private _IndicaCalculoIRRF_Fer_W As AggregateParameter = Nothing
		Private _DataPrevistaPgto_Fer_W As AggregateParameter = Nothing

		''' <summary>
		''' The entity given to the constructor, kept privately for the lifetime of the clause.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Holds the single tear-off created by the TearOff property. It stays Nothing until that
		''' property is first read, and column properties reach it only through TearOff.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
    End Class
	#End Region	

End Class
