' Gives the abstract entity _ProvDescEmp a nested WhereClause whose read-only properties each hand
' out one WhereParameter per column, plus get/set accessors in the private MyFields class that
' hold UAUADODB.Field objects for a few columns. A caller reads a column property on a
' WhereClause; the first read finds its cache slot empty, asks the TearOff property for that
' column's parameter, stores it and returns it, and later reads return the stored object. TearOff
' builds its TearOffWhereParameter only once per WhereClause, passing the WhereClause itself, so
' every column parameter of one WhereClause comes from the same tear-off. The getters create the
' tear-off themselves when they need it, so callers do not have to read properties in any set
' order. The MyFields accessors only store and return references.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ProvDescEmp
	Inherits SqlClientEntity


#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' One cache slot per column, each starting as Nothing; a slot stays Nothing until its
		''' matching property is first read, so a WhereClause that is never asked about a column
		''' never asks the tear-off for that column's parameter.
		''' </summary>
		Private _CodProvDesc_PDEmp_W As WhereParameter = Nothing
		Private _CodEmp_PDEmp_W As WhereParameter = Nothing
		Private _Descricao_PDEmp_W As WhereParameter = Nothing
		Private _Tipo_PDEmp_W As WhereParameter = Nothing
		Private _TipoCalculo_PDEmp_W As WhereParameter = Nothing
		Private _QtdeValor_PDEmp_W As WhereParameter = Nothing
		Private _Porcentual_PDEmp_W As WhereParameter = Nothing
		Private _BaseCalculo_PDEmp_W As WhereParameter = Nothing
		Private _HoraExtraDSR_PDEmp_W As WhereParameter = Nothing
		Private _PorcDSR_PDEmp_W As WhereParameter = Nothing
		Private _RAIS_PDEmp_W As WhereParameter = Nothing
		Private _CategDirf_PDEmp_W As WhereParameter = Nothing
		Private _Rescisao_PDEmp_W As WhereParameter = Nothing
		Private _Irrf_PDEmp_W As WhereParameter = Nothing
		Private _Inss_PDEmp_W As WhereParameter = Nothing
		Private _Fgts_PDEmp_W As WhereParameter = Nothing
		Private _DecTerceiro_PDEmp_W As WhereParameter = Nothing
		Private _Ferias_PDEmp_W As WhereParameter = Nothing
		Private _PensaoAl_PDEmp_W As WhereParameter = Nothing
		Private _ContSindical_PDEmp_W As WhereParameter = Nothing
		Private _BaseAdtoQuinz_PDEmp_W As WhereParameter = Nothing
		Private _AtInat_PDEmp_W As WhereParameter = Nothing
		Private _VerbaIrrf_PDEmp_W As WhereParameter = Nothing
		Private _VerbaDec_PDEmp_W As WhereParameter = Nothing
		Private _VerbaInss_PDEmp_W As WhereParameter = Nothing
		Private _Fixo_PDEmp_W As WhereParameter = Nothing
		Private _ValorLimite_PDEmp_W As WhereParameter = Nothing
		Private _ValorExterno_PDEmp_W As WhereParameter = Nothing
		Private _Instituto_PDEmp_W As WhereParameter = Nothing
		Private _UsrCad_PDEmp_W As WhereParameter = Nothing
		Private _DataCad_PDEmp_W As WhereParameter = Nothing
		Private _CodEntidade_PDEmp_W As WhereParameter = Nothing
		Private _Cap_PDEmp_W As WhereParameter = Nothing
		Private _UsrAlt_PDEmp_W As WhereParameter = Nothing
		Private _DataAlt_PDEmp_W As WhereParameter = Nothing
		Private _Retencao_PDEmp_W As WhereParameter = Nothing
		Private _CodTv_PDEmp_W As WhereParameter = Nothing
		Private _CodPesFav_PDEmp_W As WhereParameter = Nothing
		Private _ChequeNominal_PDEmp_W As WhereParameter = Nothing
		Private _DiasTrab_PDEmp_W As WhereParameter = Nothing
		Private _CodEventoRes_PDEmp_W As WhereParameter = Nothing
		Private _CodEventoPonto_PDEmp_W As WhereParameter = Nothing
		Private _Salario_PDEmp_W As WhereParameter = Nothing
		Private _Anexos_PDEmp_W As WhereParameter = Nothing
		Private _NumProcINSS_PDEmp_W As WhereParameter = Nothing
		Private _NumProcIRRF_PDEmp_W As WhereParameter = Nothing
		Private _NumProcFGTS_PDEmp_W As WhereParameter = Nothing
		Private _VerbaIrrfPlr_PDEmp_W As WhereParameter = Nothing
		Private _DiasHoras_PDEmp_W As WhereParameter = Nothing
		Private _CodIncINSS_PDEmp_W As WhereParameter = Nothing
		Private _CodIncIRRF_PDEmp_W As WhereParameter = Nothing
		Private _CodIncFGTS_PDEmp_W As WhereParameter = Nothing
		Private _ExtensaoDecisao_PDEmp_W As WhereParameter = Nothing
		Private _InicioValidade_PDEmp_W As WhereParameter = Nothing
		Private _TerminoValidade_PDEmp_W As WhereParameter = Nothing
		Private _DiasTrabDescFolha_PDEmp_W As WhereParameter = Nothing
		Private _DiasTrabDescAdiant_PDEmp_W As WhereParameter = Nothing
		Private _DiasTrabDescRescisao_PDEmp_W As WhereParameter = Nothing
		Private _CapEstorno_PDEmp_W As WhereParameter = Nothing
		Private _Observacao_PDEmp_W As WhereParameter = Nothing
		Private _Natureza_PDEmp_W As WhereParameter = Nothing
		Private _Alocacao_PDEmp_W As WhereParameter = Nothing
		Private _AlocacaoDiasTrabDesc_PDEmp_W As WhereParameter = Nothing
		Private _IncImp_PDEmp_W As WhereParameter = Nothing

		''' <summary>
		''' Reference to the business entity this WhereClause was created for, set by the
		''' constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Only stores the entity and builds no WhereParameter or tear-off, so construction is
		''' cheap and every column parameter is created on demand; a Nothing entity is accepted
		''' without a check.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
				
		''' <summary>
		''' Worked trace of the pattern every column property follows: the first read finds
		''' _CodProvDesc_PDEmp_W as Nothing, reads TearOff (which creates the TearOffWhereParameter
		''' if no property has touched it yet), stores TearOff.CodProvDesc_PDEmp in the slot and
		''' returns it; a second read skips the If and returns that same object.
		''' </summary>
		Public ReadOnly Property CodProvDesc_PDEmp() As WhereParameter 
			Get
				' The Nothing test is what makes the cache work: once the slot holds a reference,
				' later reads return the same instance, so settings a caller applies to it are
				' still there on the next read.
				If _CodProvDesc_PDEmp_W Is Nothing Then
					' Going through the TearOff property rather than the _tearOff field ensures
					' the tear-off exists even when this is the first member used on the
					' WhereClause.
					_CodProvDesc_PDEmp_W = TearOff.CodProvDesc_PDEmp
				End If
				Return _CodProvDesc_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Each property caches on its own, so reading CodEmp_PDEmp fills only its own slot and
		''' leaves the other column slots at Nothing.
		''' </summary>
		Public ReadOnly Property CodEmp_PDEmp() As WhereParameter 
			Get
				If _CodEmp_PDEmp_W Is Nothing Then
					_CodEmp_PDEmp_W = TearOff.CodEmp_PDEmp
				End If
				Return _CodEmp_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Descricao_PDEmp() As WhereParameter 
			Get
				If _Descricao_PDEmp_W Is Nothing Then
					_Descricao_PDEmp_W = TearOff.Descricao_PDEmp
				End If
				Return _Descricao_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_PDEmp() As WhereParameter 
			Get
				If _Tipo_PDEmp_W Is Nothing Then
					_Tipo_PDEmp_W = TearOff.Tipo_PDEmp
				End If
				Return _Tipo_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property TipoCalculo_PDEmp() As WhereParameter 
			Get
				If _TipoCalculo_PDEmp_W Is Nothing Then
					_TipoCalculo_PDEmp_W = TearOff.TipoCalculo_PDEmp
				End If
				Return _TipoCalculo_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property QtdeValor_PDEmp() As WhereParameter 
			Get
				If _QtdeValor_PDEmp_W Is Nothing Then
					_QtdeValor_PDEmp_W = TearOff.QtdeValor_PDEmp
				End If
				Return _QtdeValor_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Porcentual_PDEmp() As WhereParameter 
			Get
				If _Porcentual_PDEmp_W Is Nothing Then
					_Porcentual_PDEmp_W = TearOff.Porcentual_PDEmp
				End If
				Return _Porcentual_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property BaseCalculo_PDEmp() As WhereParameter 
			Get
				If _BaseCalculo_PDEmp_W Is Nothing Then
					_BaseCalculo_PDEmp_W = TearOff.BaseCalculo_PDEmp
				End If
				Return _BaseCalculo_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property HoraExtraDSR_PDEmp() As WhereParameter 
			Get
				If _HoraExtraDSR_PDEmp_W Is Nothing Then
					_HoraExtraDSR_PDEmp_W = TearOff.HoraExtraDSR_PDEmp
				End If
				Return _HoraExtraDSR_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property PorcDSR_PDEmp() As WhereParameter 
			Get
				If _PorcDSR_PDEmp_W Is Nothing Then
					_PorcDSR_PDEmp_W = TearOff.PorcDSR_PDEmp
				End If
				Return _PorcDSR_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property RAIS_PDEmp() As WhereParameter 
			Get
				If _RAIS_PDEmp_W Is Nothing Then
					_RAIS_PDEmp_W = TearOff.RAIS_PDEmp
				End If
				Return _RAIS_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CategDirf_PDEmp() As WhereParameter 
			Get
				If _CategDirf_PDEmp_W Is Nothing Then
					_CategDirf_PDEmp_W = TearOff.CategDirf_PDEmp
				End If
				Return _CategDirf_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Rescisao_PDEmp() As WhereParameter 
			Get
				If _Rescisao_PDEmp_W Is Nothing Then
					_Rescisao_PDEmp_W = TearOff.Rescisao_PDEmp
				End If
				Return _Rescisao_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Irrf_PDEmp, VerbaIrrf_PDEmp, NumProcIRRF_PDEmp, CodIncIRRF_PDEmp and VerbaIrrfPlr_PDEmp
		''' are separate columns, each with its own slot and its own TearOff member; they share only
		''' the tear-off instance.
		''' </summary>
		Public ReadOnly Property Irrf_PDEmp() As WhereParameter 
			Get
				If _Irrf_PDEmp_W Is Nothing Then
					_Irrf_PDEmp_W = TearOff.Irrf_PDEmp
				End If
				Return _Irrf_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Inss_PDEmp() As WhereParameter 
			Get
				If _Inss_PDEmp_W Is Nothing Then
					_Inss_PDEmp_W = TearOff.Inss_PDEmp
				End If
				Return _Inss_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Fgts_PDEmp() As WhereParameter 
			Get
				If _Fgts_PDEmp_W Is Nothing Then
					_Fgts_PDEmp_W = TearOff.Fgts_PDEmp
				End If
				Return _Fgts_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DecTerceiro_PDEmp() As WhereParameter 
			Get
				If _DecTerceiro_PDEmp_W Is Nothing Then
					_DecTerceiro_PDEmp_W = TearOff.DecTerceiro_PDEmp
				End If
				Return _DecTerceiro_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Ferias_PDEmp() As WhereParameter 
			Get
				If _Ferias_PDEmp_W Is Nothing Then
					_Ferias_PDEmp_W = TearOff.Ferias_PDEmp
				End If
				Return _Ferias_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property PensaoAl_PDEmp() As WhereParameter 
			Get
				If _PensaoAl_PDEmp_W Is Nothing Then
					_PensaoAl_PDEmp_W = TearOff.PensaoAl_PDEmp
				End If
				Return _PensaoAl_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property ContSindical_PDEmp() As WhereParameter 
			Get
				If _ContSindical_PDEmp_W Is Nothing Then
					_ContSindical_PDEmp_W = TearOff.ContSindical_PDEmp
				End If
				Return _ContSindical_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property BaseAdtoQuinz_PDEmp() As WhereParameter 
			Get
				If _BaseAdtoQuinz_PDEmp_W Is Nothing Then
					_BaseAdtoQuinz_PDEmp_W = TearOff.BaseAdtoQuinz_PDEmp
				End If
				Return _BaseAdtoQuinz_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_PDEmp() As WhereParameter 
			Get
				If _AtInat_PDEmp_W Is Nothing Then
					_AtInat_PDEmp_W = TearOff.AtInat_PDEmp
				End If
				Return _AtInat_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property VerbaIrrf_PDEmp() As WhereParameter 
			Get
				If _VerbaIrrf_PDEmp_W Is Nothing Then
					_VerbaIrrf_PDEmp_W = TearOff.VerbaIrrf_PDEmp
				End If
				Return _VerbaIrrf_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property VerbaDec_PDEmp() As WhereParameter 
			Get
				If _VerbaDec_PDEmp_W Is Nothing Then
					_VerbaDec_PDEmp_W = TearOff.VerbaDec_PDEmp
				End If
				Return _VerbaDec_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property VerbaInss_PDEmp() As WhereParameter 
			Get
				If _VerbaInss_PDEmp_W Is Nothing Then
					_VerbaInss_PDEmp_W = TearOff.VerbaInss_PDEmp
				End If
				Return _VerbaInss_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Fixo_PDEmp() As WhereParameter 
			Get
				If _Fixo_PDEmp_W Is Nothing Then
					_Fixo_PDEmp_W = TearOff.Fixo_PDEmp
				End If
				Return _Fixo_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property ValorLimite_PDEmp() As WhereParameter 
			Get
				If _ValorLimite_PDEmp_W Is Nothing Then
					_ValorLimite_PDEmp_W = TearOff.ValorLimite_PDEmp
				End If
				Return _ValorLimite_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property ValorExterno_PDEmp() As WhereParameter 
			Get
				If _ValorExterno_PDEmp_W Is Nothing Then
					_ValorExterno_PDEmp_W = TearOff.ValorExterno_PDEmp
				End If
				Return _ValorExterno_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Instituto_PDEmp() As WhereParameter 
			Get
				If _Instituto_PDEmp_W Is Nothing Then
					_Instituto_PDEmp_W = TearOff.Instituto_PDEmp
				End If
				Return _Instituto_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_PDEmp() As WhereParameter 
			Get
				If _UsrCad_PDEmp_W Is Nothing Then
					_UsrCad_PDEmp_W = TearOff.UsrCad_PDEmp
				End If
				Return _UsrCad_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Like every getter here, this property is read-only, so a caller changes the filter
		''' through the returned WhereParameter and cannot replace the cached object.
		''' </summary>
		Public ReadOnly Property DataCad_PDEmp() As WhereParameter 
			Get
				If _DataCad_PDEmp_W Is Nothing Then
					_DataCad_PDEmp_W = TearOff.DataCad_PDEmp
				End If
				Return _DataCad_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEntidade_PDEmp() As WhereParameter 
			Get
				If _CodEntidade_PDEmp_W Is Nothing Then
					_CodEntidade_PDEmp_W = TearOff.CodEntidade_PDEmp
				End If
				Return _CodEntidade_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Cap_PDEmp() As WhereParameter 
			Get
				If _Cap_PDEmp_W Is Nothing Then
					_Cap_PDEmp_W = TearOff.Cap_PDEmp
				End If
				Return _Cap_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PDEmp() As WhereParameter 
			Get
				If _UsrAlt_PDEmp_W Is Nothing Then
					_UsrAlt_PDEmp_W = TearOff.UsrAlt_PDEmp
				End If
				Return _UsrAlt_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_PDEmp() As WhereParameter 
			Get
				If _DataAlt_PDEmp_W Is Nothing Then
					_DataAlt_PDEmp_W = TearOff.DataAlt_PDEmp
				End If
				Return _DataAlt_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PDEmp() As WhereParameter 
			Get
				If _Retencao_PDEmp_W Is Nothing Then
					_Retencao_PDEmp_W = TearOff.Retencao_PDEmp
				End If
				Return _Retencao_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodTv_PDEmp() As WhereParameter 
			Get
				If _CodTv_PDEmp_W Is Nothing Then
					_CodTv_PDEmp_W = TearOff.CodTv_PDEmp
				End If
				Return _CodTv_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodPesFav_PDEmp() As WhereParameter 
			Get
				If _CodPesFav_PDEmp_W Is Nothing Then
					_CodPesFav_PDEmp_W = TearOff.CodPesFav_PDEmp
				End If
				Return _CodPesFav_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property ChequeNominal_PDEmp() As WhereParameter 
			Get
				If _ChequeNominal_PDEmp_W Is Nothing Then
					_ChequeNominal_PDEmp_W = TearOff.ChequeNominal_PDEmp
				End If
				Return _ChequeNominal_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DiasTrab_PDEmp() As WhereParameter 
			Get
				If _DiasTrab_PDEmp_W Is Nothing Then
					_DiasTrab_PDEmp_W = TearOff.DiasTrab_PDEmp
				End If
				Return _DiasTrab_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEventoRes_PDEmp() As WhereParameter 
			Get
				If _CodEventoRes_PDEmp_W Is Nothing Then
					_CodEventoRes_PDEmp_W = TearOff.CodEventoRes_PDEmp
				End If
				Return _CodEventoRes_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEventoPonto_PDEmp() As WhereParameter 
			Get
				If _CodEventoPonto_PDEmp_W Is Nothing Then
					_CodEventoPonto_PDEmp_W = TearOff.CodEventoPonto_PDEmp
				End If
				Return _CodEventoPonto_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Salario_PDEmp() As WhereParameter 
			Get
				If _Salario_PDEmp_W Is Nothing Then
					_Salario_PDEmp_W = TearOff.Salario_PDEmp
				End If
				Return _Salario_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Anexos_PDEmp() As WhereParameter 
			Get
				If _Anexos_PDEmp_W Is Nothing Then
					_Anexos_PDEmp_W = TearOff.Anexos_PDEmp
				End If
				Return _Anexos_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property NumProcINSS_PDEmp() As WhereParameter 
			Get
				If _NumProcINSS_PDEmp_W Is Nothing Then
					_NumProcINSS_PDEmp_W = TearOff.NumProcINSS_PDEmp
				End If
				Return _NumProcINSS_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property NumProcIRRF_PDEmp() As WhereParameter 
			Get
				If _NumProcIRRF_PDEmp_W Is Nothing Then
					_NumProcIRRF_PDEmp_W = TearOff.NumProcIRRF_PDEmp
				End If
				Return _NumProcIRRF_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property NumProcFGTS_PDEmp() As WhereParameter 
			Get
				If _NumProcFGTS_PDEmp_W Is Nothing Then
					_NumProcFGTS_PDEmp_W = TearOff.NumProcFGTS_PDEmp
				End If
				Return _NumProcFGTS_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property VerbaIrrfPlr_PDEmp() As WhereParameter 
			Get
				If _VerbaIrrfPlr_PDEmp_W Is Nothing Then
					_VerbaIrrfPlr_PDEmp_W = TearOff.VerbaIrrfPlr_PDEmp
				End If
				Return _VerbaIrrfPlr_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DiasHoras_PDEmp() As WhereParameter 
			Get
				If _DiasHoras_PDEmp_W Is Nothing Then
					_DiasHoras_PDEmp_W = TearOff.DiasHoras_PDEmp
				End If
				Return _DiasHoras_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodIncINSS_PDEmp() As WhereParameter 
			Get
				If _CodIncINSS_PDEmp_W Is Nothing Then
					_CodIncINSS_PDEmp_W = TearOff.CodIncINSS_PDEmp
				End If
				Return _CodIncINSS_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodIncIRRF_PDEmp() As WhereParameter 
			Get
				If _CodIncIRRF_PDEmp_W Is Nothing Then
					_CodIncIRRF_PDEmp_W = TearOff.CodIncIRRF_PDEmp
				End If
				Return _CodIncIRRF_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodIncFGTS_PDEmp() As WhereParameter 
			Get
				If _CodIncFGTS_PDEmp_W Is Nothing Then
					_CodIncFGTS_PDEmp_W = TearOff.CodIncFGTS_PDEmp
				End If
				Return _CodIncFGTS_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property ExtensaoDecisao_PDEmp() As WhereParameter 
			Get
				If _ExtensaoDecisao_PDEmp_W Is Nothing Then
					_ExtensaoDecisao_PDEmp_W = TearOff.ExtensaoDecisao_PDEmp
				End If
				Return _ExtensaoDecisao_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' InicioValidade_PDEmp and TerminoValidade_PDEmp use separate slots, so the start and end
		''' of validity are independent parameter objects and a change made through one is not seen
		''' through the other.
		''' </summary>
		Public ReadOnly Property InicioValidade_PDEmp() As WhereParameter 
			Get
				If _InicioValidade_PDEmp_W Is Nothing Then
					_InicioValidade_PDEmp_W = TearOff.InicioValidade_PDEmp
				End If
				Return _InicioValidade_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property TerminoValidade_PDEmp() As WhereParameter 
			Get
				If _TerminoValidade_PDEmp_W Is Nothing Then
					_TerminoValidade_PDEmp_W = TearOff.TerminoValidade_PDEmp
				End If
				Return _TerminoValidade_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescFolha_PDEmp() As WhereParameter 
			Get
				If _DiasTrabDescFolha_PDEmp_W Is Nothing Then
					_DiasTrabDescFolha_PDEmp_W = TearOff.DiasTrabDescFolha_PDEmp
				End If
				Return _DiasTrabDescFolha_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As WhereParameter 
			Get
				If _DiasTrabDescAdiant_PDEmp_W Is Nothing Then
					_DiasTrabDescAdiant_PDEmp_W = TearOff.DiasTrabDescAdiant_PDEmp
				End If
				Return _DiasTrabDescAdiant_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As WhereParameter 
			Get
				If _DiasTrabDescRescisao_PDEmp_W Is Nothing Then
					_DiasTrabDescRescisao_PDEmp_W = TearOff.DiasTrabDescRescisao_PDEmp
				End If
				Return _DiasTrabDescRescisao_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' CapEstorno_PDEmp also appears as a UAUADODB.Field in MyFields below; the two have
		''' different types, and this getter reads only TearOff, not MyFields.
		''' </summary>
		Public ReadOnly Property CapEstorno_PDEmp() As WhereParameter 
			Get
				If _CapEstorno_PDEmp_W Is Nothing Then
					_CapEstorno_PDEmp_W = TearOff.CapEstorno_PDEmp
				End If
				Return _CapEstorno_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Observacao_PDEmp() As WhereParameter 
			Get
				If _Observacao_PDEmp_W Is Nothing Then
					_Observacao_PDEmp_W = TearOff.Observacao_PDEmp
				End If
				Return _Observacao_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Natureza_PDEmp() As WhereParameter 
			Get
				If _Natureza_PDEmp_W Is Nothing Then
					_Natureza_PDEmp_W = TearOff.Natureza_PDEmp
				End If
				Return _Natureza_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Last of the column properties; its slot follows the same rule: Nothing until first read,
		''' then fixed for the lifetime of this WhereClause.
		''' </summary>
		Public ReadOnly Property Alocacao_PDEmp() As WhereParameter 
			Get
				If _Alocacao_PDEmp_W Is Nothing Then
					_Alocacao_PDEmp_W = TearOff.Alocacao_PDEmp
				End If
				Return _Alocacao_PDEmp_W
			End Get
		End Property


		''' <summary>
		''' Backing store for the tear-off; one instance serves every column property of this
		''' WhereClause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Creates the TearOffWhereParameter on first access and returns the same one afterwards,
		''' so all column parameters of this WhereClause come from a single tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' Because _tearOff is an instance field, two WhereClause objects each get
					' their own tear-off, and through it their own set of column parameters; Me
					' gives the tear-off a reference back to the WhereClause that owns it.
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

	End Class
#End Region	

	
#Region "ColumnNames, Properties, Parameters, and ColumnAttributes"

	#Region "StringColumnNames"

	Partial Private Class MyFields

		''' <summary>
		''' Plain get/set wrapper around a UAUADODB.Field backing field with no validation or
		''' conversion, so whatever Field is assigned, including Nothing, is exactly what the getter
		''' returns.
		''' </summary>
		Public Property CapEstorno_PDEmp() As UAUADODB.Field
			Get
				Return _CapEstorno_PDEmp
			End Get
			Set(ByVal value As UAUADODB.Field)
				' Overwrites the previous reference; nothing is disposed or notified when a field
				' is replaced.
				_CapEstorno_PDEmp = value
			End Set
		End Property

		''' <summary>
		''' The same pass-through behaviour, separate from the WhereClause property
		''' Observacao_PDEmp, which returns a WhereParameter rather than a Field.
		''' </summary>
		Public Property Observacao_PDEmp() As UAUADODB.Field
			Get
				Return _Observacao_PDEmp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Observacao_PDEmp = value
			End Set
		End Property

		Public Property Natureza_PDEmp() As UAUADODB.Field
			Get
				Return _Natureza_PDEmp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Natureza_PDEmp = value
			End Set
		End Property

		Public Property Alocacao_PDEmp() As UAUADODB.Field
			Get
				Return _Alocacao_PDEmp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Alocacao_PDEmp = value
			End Set
		End Property

		''' <summary>
		''' AlocacaoDiasTrabDesc_PDEmp is a Field slot distinct from Alocacao_PDEmp above; setting
		''' one leaves the other unchanged.
		''' </summary>
		Public Property AlocacaoDiasTrabDesc_PDEmp() As UAUADODB.Field
			Get
				Return _AlocacaoDiasTrabDesc_PDEmp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_AlocacaoDiasTrabDesc_PDEmp = value
			End Set
		End Property

		''' <summary>
		''' The last accessor; like the others it holds only a reference, so changes made through
		''' the returned Field object are seen by every later reader of this property.
		''' </summary>
		Public Property IncImp_PDEmp() As UAUADODB.Field
			Get
				Return _IncImp_PDEmp
			End Get
			Set(ByVal value As UAUADODB.Field)
				' The assignment is the whole setter; no ordering between MyFields properties is
				' required, and any of them can be set or read first.
				_IncImp_PDEmp = value
			End Set
		End Property
	End Class
	#End Region
	
#End Region	

End Class
