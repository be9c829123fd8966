' The nested WhereClause gives the _EmpRH entity one WhereParameter per column, created only when
' that column is first read, so a caller can build a filter by touching just the columns it needs.
' Each column property checks its own private field. On a miss, it reads the same-named member of
' one shared TearOffWhereParameter, reached through the TearOff property, then stores and returns
' that parameter. The TearOff property builds that tear-off on its first use and binds it to this
' WhereClause, and later reads reuse it. No call order is needed: the constructor only stores the
' entity, and any column may be read first.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _EmpRH
	Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class WhereClause

		''' <summary>
		''' Every property from here to PorcContribSocialFGTS_erh follows one pattern: a private
		''' backing field named after the column with a trailing _W, filled on first read from the
		''' TearOff member of the same name. Adding a column means adding the property, its field
		''' below and the matching TearOff member, with all three names kept in step.
		''' </summary>
		Public ReadOnly Property Empresa_erh() As WhereParameter 
			Get 
				' The cache test runs on every read. The first read fetches the parameter from
				' TearOff, and later reads return that same object, so any value or operator a
				' caller sets on it is still there on the next read. If TearOff.Empresa_erh yields
				' Nothing, nothing is cached and the next read asks the tear-off again.
				If _Empresa_erh_W Is Nothing Then
					' Going through the TearOff property rather than the _tearOff field means the
					' tear-off is built here if this is the first filter touched on this
					' WhereClause.
					_Empresa_erh_W = TearOff.Empresa_erh
				End If
				' Callers get the cached reference itself, so two reads of Empresa_erh share one
				' parameter. A new WhereClause starts with empty caches and is the way to get
				' fresh parameters.
				Return _Empresa_erh_W
			End Get
		End Property

		''' <summary>
		''' Same pattern as Empresa_erh but with its own field, _NatEst_erh_W, so a filter set on
		''' this column is never held in another column's cache.
		''' </summary>
		Public ReadOnly Property NatEst_erh() As WhereParameter 
			Get 
				If _NatEst_erh_W Is Nothing Then
					_NatEst_erh_W = TearOff.NatEst_erh
				End If
				Return _NatEst_erh_W
			End Get
		End Property

		''' <summary>
		''' AtvEco_erh and CodAtvEco_erh, further down, are separate properties with separate fields
		''' and separate TearOff members, so reading or changing one leaves the other's cached
		''' parameter as it was.
		''' </summary>
		Public ReadOnly Property AtvEco_erh() As WhereParameter 
			Get 
				If _AtvEco_erh_W Is Nothing Then
					_AtvEco_erh_W = TearOff.AtvEco_erh
				End If
				' The returned field can be Nothing only while TearOff.AtvEco_erh yields Nothing,
				' since a fetched non-Nothing value is stored before this line runs.
				Return _AtvEco_erh_W
			End Get
		End Property

		''' <summary>
		''' Because the property is ReadOnly, a caller cannot swap in another WhereParameter for
		''' CnaeFisc_erh; it can only change the object this getter hands back.
		''' </summary>
		Public ReadOnly Property CnaeFisc_erh() As WhereParameter 
			Get 
				If _CnaeFisc_erh_W Is Nothing Then
					_CnaeFisc_erh_W = TearOff.CnaeFisc_erh
				End If
				Return _CnaeFisc_erh_W
			End Get
		End Property

		''' <summary>
		''' Worked case: reading CodGPS_erh three times calls TearOff.CodGPS_erh once, on the first
		''' read, and the next two reads skip the If body and return that same object.
		''' </summary>
		Public ReadOnly Property CodGPS_erh() As WhereParameter 
			Get 
				If _CodGPS_erh_W Is Nothing Then
					_CodGPS_erh_W = TearOff.CodGPS_erh
				End If
				Return _CodGPS_erh_W
			End Get
		End Property

		Public ReadOnly Property CodFPAS_erh() As WhereParameter 
			Get 
				If _CodFPAS_erh_W Is Nothing Then
					' Under Option Strict this assignment compiles only if TearOff.CodFPAS_erh
					' returns a type that widens to WhereParameter, so a change to that member's
					' type shows up here as a build error.
					_CodFPAS_erh_W = TearOff.CodFPAS_erh
				End If
				Return _CodFPAS_erh_W
			End Get
		End Property

		''' <summary>
		''' CodTerc_erh, PorcTerc_erh and CodTercsSusp_erh are three distinct columns, each cached
		''' in its own field and fetched from its own TearOff member.
		''' </summary>
		Public ReadOnly Property CodTerc_erh() As WhereParameter 
			Get 
				If _CodTerc_erh_W Is Nothing Then
					_CodTerc_erh_W = TearOff.CodTerc_erh
				End If
				Return _CodTerc_erh_W
			End Get
		End Property

		Public ReadOnly Property CodFGTS_erh() As WhereParameter 
			Get 
				If _CodFGTS_erh_W Is Nothing Then
					' The parameter is stored before it is returned, so the cache is filled even
					' when the caller ignores the result of the read.
					_CodFGTS_erh_W = TearOff.CodFGTS_erh
				End If
				Return _CodFGTS_erh_W
			End Get
		End Property

		Public ReadOnly Property DtEncAtv_erh() As WhereParameter 
			Get 
				' If the If test and the Return named one field and the assignment named another,
				' as can happen when this block is copied for a new column, the returned field
				' would never be filled and every read would go back to the tear-off.
				If _DtEncAtv_erh_W Is Nothing Then
					_DtEncAtv_erh_W = TearOff.DtEncAtv_erh
				End If
				Return _DtEncAtv_erh_W
			End Get
		End Property

		''' <summary>
		''' PorcFGTS_erh, PorcMultaFGTS_erh and PorcContribSocialFGTS_erh share a stem but map to
		''' different TearOff members, and nothing links their caches.
		''' </summary>
		Public ReadOnly Property PorcFGTS_erh() As WhereParameter 
			Get 
				If _PorcFGTS_erh_W Is Nothing Then
					_PorcFGTS_erh_W = TearOff.PorcFGTS_erh
				End If
				Return _PorcFGTS_erh_W
			End Get
		End Property

		''' <summary>
		''' PorcEmp_erh and PorcINSSEmp_erh are different columns, so reading one does not fill the
		''' other's field.
		''' </summary>
		Public ReadOnly Property PorcEmp_erh() As WhereParameter 
			Get 
				If _PorcEmp_erh_W Is Nothing Then
					_PorcEmp_erh_W = TearOff.PorcEmp_erh
				End If
				Return _PorcEmp_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcSEBRAE_erh() As WhereParameter 
			Get 
				' Reading this property first, like reading any other, is enough to build the
				' tear-off through the TearOff getter; no other member has to be touched
				' beforehand.
				If _PorcSEBRAE_erh_W Is Nothing Then
					_PorcSEBRAE_erh_W = TearOff.PorcSEBRAE_erh
				End If
				Return _PorcSEBRAE_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcFAEREA_erh() As WhereParameter 
			Get 
				If _PorcFAEREA_erh_W Is Nothing Then
					_PorcFAEREA_erh_W = TearOff.PorcFAEREA_erh
				End If
				' Every later read returns this reference, so code that kept the first result and
				' code that reads PorcFAEREA_erh again are changing one parameter.
				Return _PorcFAEREA_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcDPC_erh() As WhereParameter 
			Get 
				If _PorcDPC_erh_W Is Nothing Then
					_PorcDPC_erh_W = TearOff.PorcDPC_erh
				End If
				Return _PorcDPC_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcINCRA_erh() As WhereParameter 
			Get 
				If _PorcINCRA_erh_W Is Nothing Then
					' The member named on the right must be the tear-off's member of the same
					' name. Naming a neighbour such as PorcSESI_erh here would make this property
					' filter on the wrong column with no compile error, because both are
					' assignable to this field.
					_PorcINCRA_erh_W = TearOff.PorcINCRA_erh
				End If
				Return _PorcINCRA_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcSESI_erh() As WhereParameter 
			Get 
				If _PorcSESI_erh_W Is Nothing Then
					_PorcSESI_erh_W = TearOff.PorcSESI_erh
				End If
				Return _PorcSESI_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcSESC_erh() As WhereParameter 
			Get 
				If _PorcSESC_erh_W Is Nothing Then
					_PorcSESC_erh_W = TearOff.PorcSESC_erh
				End If
				Return _PorcSESC_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcSEST_erh() As WhereParameter 
			Get 
				If _PorcSEST_erh_W Is Nothing Then
					_PorcSEST_erh_W = TearOff.PorcSEST_erh
				End If
				Return _PorcSEST_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcSENAR_erh() As WhereParameter 
			Get 
				If _PorcSENAR_erh_W Is Nothing Then
					_PorcSENAR_erh_W = TearOff.PorcSENAR_erh
				End If
				Return _PorcSENAR_erh_W
			End Get
		End Property

		''' <summary>
		''' PorcSEBRAE_erh through PorcSESCOOP_erh differ only in name. Each has its own parameter,
		''' so setting one leaves the rest of this run unchanged.
		''' </summary>
		Public ReadOnly Property PorcSENAI_erh() As WhereParameter 
			Get 
				If _PorcSENAI_erh_W Is Nothing Then
					_PorcSENAI_erh_W = TearOff.PorcSENAI_erh
				End If
				Return _PorcSENAI_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcSENAC_erh() As WhereParameter 
			Get 
				If _PorcSENAC_erh_W Is Nothing Then
					_PorcSENAC_erh_W = TearOff.PorcSENAC_erh
				End If
				Return _PorcSENAC_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcSENAT_erh() As WhereParameter 
			Get 
				If _PorcSENAT_erh_W Is Nothing Then
					_PorcSENAT_erh_W = TearOff.PorcSENAT_erh
				End If
				Return _PorcSENAT_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcEDUC_erh() As WhereParameter 
			Get 
				If _PorcEDUC_erh_W Is Nothing Then
					_PorcEDUC_erh_W = TearOff.PorcEDUC_erh
				End If
				Return _PorcEDUC_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcSESCOOP_erh() As WhereParameter 
			Get 
				If _PorcSESCOOP_erh_W Is Nothing Then
					_PorcSESCOOP_erh_W = TearOff.PorcSESCOOP_erh
				End If
				Return _PorcSESCOOP_erh_W
			End Get
		End Property

		''' <summary>
		''' PartcPAT_erh follows the same fetch-once rule; a new WhereClause is needed to get a
		''' parameter for it that no earlier filter has touched.
		''' </summary>
		Public ReadOnly Property PartcPAT_erh() As WhereParameter 
			Get 
				If _PartcPAT_erh_W Is Nothing Then
					_PartcPAT_erh_W = TearOff.PartcPAT_erh
				End If
				Return _PartcPAT_erh_W
			End Get
		End Property

		''' <summary>
		''' NumeroBancoFGTS_erh, ContaBancoFGTS_erh, BancoFGTS_erh and AgenciaFGTS_erh are four
		''' columns, not one, and each read fetches only its own member from the tear-off.
		''' </summary>
		Public ReadOnly Property NumeroBancoFGTS_erh() As WhereParameter 
			Get 
				If _NumeroBancoFGTS_erh_W Is Nothing Then
					_NumeroBancoFGTS_erh_W = TearOff.NumeroBancoFGTS_erh
				End If
				Return _NumeroBancoFGTS_erh_W
			End Get
		End Property

		Public ReadOnly Property ContaBancoFGTS_erh() As WhereParameter 
			Get 
				If _ContaBancoFGTS_erh_W Is Nothing Then
					_ContaBancoFGTS_erh_W = TearOff.ContaBancoFGTS_erh
				End If
				Return _ContaBancoFGTS_erh_W
			End Get
		End Property

		Public ReadOnly Property BancoFGTS_erh() As WhereParameter 
			Get 
				If _BancoFGTS_erh_W Is Nothing Then
					_BancoFGTS_erh_W = TearOff.BancoFGTS_erh
				End If
				Return _BancoFGTS_erh_W
			End Get
		End Property

		Public ReadOnly Property AgenciaFGTS_erh() As WhereParameter 
			Get 
				If _AgenciaFGTS_erh_W Is Nothing Then
					_AgenciaFGTS_erh_W = TearOff.AgenciaFGTS_erh
				End If
				Return _AgenciaFGTS_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcOutros_erh() As WhereParameter 
			Get 
				If _PorcOutros_erh_W Is Nothing Then
					_PorcOutros_erh_W = TearOff.PorcOutros_erh
				End If
				Return _PorcOutros_erh_W
			End Get
		End Property

		Public ReadOnly Property PisPasep_erh() As WhereParameter 
			Get 
				If _PisPasep_erh_W Is Nothing Then
					_PisPasep_erh_W = TearOff.PisPasep_erh
				End If
				Return _PisPasep_erh_W
			End Get
		End Property

		''' <summary>
		''' PorteEmp_erh has no logic beyond the shared pattern: check the field, fetch on a miss,
		''' return the field.
		''' </summary>
		Public ReadOnly Property PorteEmp_erh() As WhereParameter 
			Get 
				If _PorteEmp_erh_W Is Nothing Then
					_PorteEmp_erh_W = TearOff.PorteEmp_erh
				End If
				Return _PorteEmp_erh_W
			End Get
		End Property

		''' <summary>
		''' CodPesResp_erh, CodPesDir_erh and CodPesRespFolha_erh each have a getter, a field and a
		''' TearOff member, and renaming any one of them means changing all three names together.
		''' </summary>
		Public ReadOnly Property CodPesResp_erh() As WhereParameter 
			Get 
				If _CodPesResp_erh_W Is Nothing Then
					_CodPesResp_erh_W = TearOff.CodPesResp_erh
				End If
				Return _CodPesResp_erh_W
			End Get
		End Property

		Public ReadOnly Property CodPesDir_erh() As WhereParameter 
			Get 
				If _CodPesDir_erh_W Is Nothing Then
					_CodPesDir_erh_W = TearOff.CodPesDir_erh
				End If
				Return _CodPesDir_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcTerc_erh() As WhereParameter 
			Get 
				If _PorcTerc_erh_W Is Nothing Then
					_PorcTerc_erh_W = TearOff.PorcTerc_erh
				End If
				Return _PorcTerc_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcSAT_erh() As WhereParameter 
			Get 
				If _PorcSAT_erh_W Is Nothing Then
					_PorcSAT_erh_W = TearOff.PorcSAT_erh
				End If
				Return _PorcSAT_erh_W
			End Get
		End Property

		''' <summary>
		''' CodEmpRE_erh and CodEmpSeqRE_erh are separate columns with separate caches, even though
		''' their names overlap.
		''' </summary>
		Public ReadOnly Property CodEmpRE_erh() As WhereParameter 
			Get 
				If _CodEmpRE_erh_W Is Nothing Then
					_CodEmpRE_erh_W = TearOff.CodEmpRE_erh
				End If
				Return _CodEmpRE_erh_W
			End Get
		End Property

		Public ReadOnly Property CodEmpSeqRE_erh() As WhereParameter 
			Get 
				If _CodEmpSeqRE_erh_W Is Nothing Then
					_CodEmpSeqRE_erh_W = TearOff.CodEmpSeqRE_erh
				End If
				Return _CodEmpSeqRE_erh_W
			End Get
		End Property

		Public ReadOnly Property MesComercial_erh() As WhereParameter 
			Get 
				If _MesComercial_erh_W Is Nothing Then
					_MesComercial_erh_W = TearOff.MesComercial_erh
				End If
				Return _MesComercial_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcINSSEmp_erh() As WhereParameter 
			Get 
				' The tear-off member is read only on this branch, so a TearOff.PorcINSSEmp_erh
				' that builds a new object on each call is still called just once per WhereClause
				' once it returns something.
				If _PorcINSSEmp_erh_W Is Nothing Then
					_PorcINSSEmp_erh_W = TearOff.PorcINSSEmp_erh
				End If
				Return _PorcINSSEmp_erh_W
			End Get
		End Property

		Public ReadOnly Property MatINSS_erh() As WhereParameter 
			Get 
				If _MatINSS_erh_W Is Nothing Then
					_MatINSS_erh_W = TearOff.MatINSS_erh
				End If
				Return _MatINSS_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcMultaFGTS_erh() As WhereParameter 
			Get 
				If _PorcMultaFGTS_erh_W Is Nothing Then
					_PorcMultaFGTS_erh_W = TearOff.PorcMultaFGTS_erh
				End If
				Return _PorcMultaFGTS_erh_W
			End Get
		End Property

		Public ReadOnly Property CodNatJur_erh() As WhereParameter 
			Get 
				' No argument, index or column name string is passed here; the column is chosen
				' only by which TearOff member is read, so the member name is the whole mapping.
				If _CodNatJur_erh_W Is Nothing Then
					_CodNatJur_erh_W = TearOff.CodNatJur_erh
				End If
				Return _CodNatJur_erh_W
			End Get
		End Property

		Public ReadOnly Property CodAtvEco_erh() As WhereParameter 
			Get 
				If _CodAtvEco_erh_W Is Nothing Then
					_CodAtvEco_erh_W = TearOff.CodAtvEco_erh
				End If
				Return _CodAtvEco_erh_W
			End Get
		End Property

		''' <summary>
		''' Empresa_erh at the top and EmpresaMatriz_erh here are separate, and a filter on one is
		''' not carried through the other.
		''' </summary>
		Public ReadOnly Property EmpresaMatriz_erh() As WhereParameter 
			Get 
				If _EmpresaMatriz_erh_W Is Nothing Then
					_EmpresaMatriz_erh_W = TearOff.EmpresaMatriz_erh
				End If
				Return _EmpresaMatriz_erh_W
			End Get
		End Property

		''' <summary>
		''' Tipo_erh and TipoContabil_erh are different columns, each with its own field, even
		''' though one name begins with the other.
		''' </summary>
		Public ReadOnly Property Tipo_erh() As WhereParameter 
			Get 
				If _Tipo_erh_W Is Nothing Then
					_Tipo_erh_W = TearOff.Tipo_erh
				End If
				Return _Tipo_erh_W
			End Get
		End Property

		Public ReadOnly Property TipoContabil_erh() As WhereParameter 
			Get 
				If _TipoContabil_erh_W Is Nothing Then
					_TipoContabil_erh_W = TearOff.TipoContabil_erh
				End If
				Return _TipoContabil_erh_W
			End Get
		End Property

		Public ReadOnly Property NomeAgFGTS_erh() As WhereParameter 
			Get 
				If _NomeAgFGTS_erh_W Is Nothing Then
					_NomeAgFGTS_erh_W = TearOff.NomeAgFGTS_erh
				End If
				Return _NomeAgFGTS_erh_W
			End Get
		End Property

		''' <summary>
		''' NomeAgFGTS_erh, NumEndFGTS_erh, NumBrrFGTS_erh and NumLogrFGTS_erh follow the same
		''' pattern with no shared state among them beyond the tear-off.
		''' </summary>
		Public ReadOnly Property NumEndFGTS_erh() As WhereParameter 
			Get 
				If _NumEndFGTS_erh_W Is Nothing Then
					_NumEndFGTS_erh_W = TearOff.NumEndFGTS_erh
				End If
				Return _NumEndFGTS_erh_W
			End Get
		End Property

		Public ReadOnly Property NumBrrFGTS_erh() As WhereParameter 
			Get 
				If _NumBrrFGTS_erh_W Is Nothing Then
					_NumBrrFGTS_erh_W = TearOff.NumBrrFGTS_erh
				End If
				Return _NumBrrFGTS_erh_W
			End Get
		End Property

		Public ReadOnly Property NumLogrFGTS_erh() As WhereParameter 
			Get 
				If _NumLogrFGTS_erh_W Is Nothing Then
					_NumLogrFGTS_erh_W = TearOff.NumLogrFGTS_erh
				End If
				Return _NumLogrFGTS_erh_W
			End Get
		End Property

		Public ReadOnly Property NatDeclarante_erh() As WhereParameter 
			Get 
				If _NatDeclarante_erh_W Is Nothing Then
					_NatDeclarante_erh_W = TearOff.NatDeclarante_erh
				End If
				Return _NatDeclarante_erh_W
			End Get
		End Property

		Public ReadOnly Property CodPesRespFolha_erh() As WhereParameter 
			Get 
				If _CodPesRespFolha_erh_W Is Nothing Then
					_CodPesRespFolha_erh_W = TearOff.CodPesRespFolha_erh
				End If
				Return _CodPesRespFolha_erh_W
			End Get
		End Property

		Public ReadOnly Property CentralizarFGTS_erh() As WhereParameter 
			Get 
				If _CentralizarFGTS_erh_W Is Nothing Then
					_CentralizarFGTS_erh_W = TearOff.CentralizarFGTS_erh
				End If
				Return _CentralizarFGTS_erh_W
			End Get
		End Property

		''' <summary>
		''' DataMesFolha_erh, DataUltMes_erh and DataAprovMesFolha_erh still return a plain
		''' WhereParameter, and nothing in these getters checks or converts a date.
		''' </summary>
		Public ReadOnly Property DataMesFolha_erh() As WhereParameter 
			Get 
				If _DataMesFolha_erh_W Is Nothing Then
					_DataMesFolha_erh_W = TearOff.DataMesFolha_erh
				End If
				Return _DataMesFolha_erh_W
			End Get
		End Property

		Public ReadOnly Property DataUltMes_erh() As WhereParameter 
			Get 
				If _DataUltMes_erh_W Is Nothing Then
					_DataUltMes_erh_W = TearOff.DataUltMes_erh
				End If
				Return _DataUltMes_erh_W
			End Get
		End Property

		Public ReadOnly Property UsrAprovMesFolha_erh() As WhereParameter 
			Get 
				If _UsrAprovMesFolha_erh_W Is Nothing Then
					_UsrAprovMesFolha_erh_W = TearOff.UsrAprovMesFolha_erh
				End If
				Return _UsrAprovMesFolha_erh_W
			End Get
		End Property

		Public ReadOnly Property DataAprovMesFolha_erh() As WhereParameter 
			Get 
				If _DataAprovMesFolha_erh_W Is Nothing Then
					_DataAprovMesFolha_erh_W = TearOff.DataAprovMesFolha_erh
				End If
				Return _DataAprovMesFolha_erh_W
			End Get
		End Property

		Public ReadOnly Property PorcFAP_erh() As WhereParameter 
			Get 
				If _PorcFAP_erh_W Is Nothing Then
					_PorcFAP_erh_W = TearOff.PorcFAP_erh
				End If
				Return _PorcFAP_erh_W
			End Get
		End Property

		''' <summary>
		''' NumProcFAP_erh and NumProcRAT_erh are separate columns whose parameters are fetched and
		''' cached independently.
		''' </summary>
		Public ReadOnly Property NumProcFAP_erh() As WhereParameter 
			Get 
				If _NumProcFAP_erh_W Is Nothing Then
					_NumProcFAP_erh_W = TearOff.NumProcFAP_erh
				End If
				Return _NumProcFAP_erh_W
			End Get
		End Property

		Public ReadOnly Property NumProcRAT_erh() As WhereParameter 
			Get 
				If _NumProcRAT_erh_W Is Nothing Then
					_NumProcRAT_erh_W = TearOff.NumProcRAT_erh
				End If
				Return _NumProcRAT_erh_W
			End Get
		End Property

		Public ReadOnly Property CodTercsSusp_erh() As WhereParameter 
			Get 
				If _CodTercsSusp_erh_W Is Nothing Then
					_CodTercsSusp_erh_W = TearOff.CodTercsSusp_erh
				End If
				Return _CodTercsSusp_erh_W
			End Get
		End Property

		Public ReadOnly Property IndContribuicao_erh() As WhereParameter 
			Get 
				If _IndContribuicao_erh_W Is Nothing Then
					_IndContribuicao_erh_W = TearOff.IndContribuicao_erh
				End If
				Return _IndContribuicao_erh_W
			End Get
		End Property

		Public ReadOnly Property TipoLotacaoTrib_erh() As WhereParameter 
			Get 
				If _TipoLotacaoTrib_erh_W Is Nothing Then
					_TipoLotacaoTrib_erh_W = TearOff.TipoLotacaoTrib_erh
				End If
				Return _TipoLotacaoTrib_erh_W
			End Get
		End Property

		Public ReadOnly Property DtProducaoeSocial_erh() As WhereParameter 
			Get 
				If _DtProducaoeSocial_erh_W Is Nothing Then
					_DtProducaoeSocial_erh_W = TearOff.DtProducaoeSocial_erh
				End If
				Return _DtProducaoeSocial_erh_W
			End Get
		End Property

		Public ReadOnly Property EnviarESocial_erh() As WhereParameter 
			Get 
				If _EnviarESocial_erh_W Is Nothing Then
					' Like every getter here, this one runs no other code, so a failure while
					' reading the tear-off member reaches the caller and leaves the field Nothing
					' for the next read to retry.
					_EnviarESocial_erh_W = TearOff.EnviarESocial_erh
				End If
				Return _EnviarESocial_erh_W
			End Get
		End Property

		Public ReadOnly Property TipoAmbienteES_erh() As WhereParameter 
			Get 
				If _TipoAmbienteES_erh_W Is Nothing Then
					_TipoAmbienteES_erh_W = TearOff.TipoAmbienteES_erh
				End If
				Return _TipoAmbienteES_erh_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_erh() As WhereParameter 
			Get 
				If _DataInicio_erh_W Is Nothing Then
					_DataInicio_erh_W = TearOff.DataInicio_erh
				End If
				Return _DataInicio_erh_W
			End Get
		End Property

		''' <summary>
		''' This is the last column property. A column added after it needs its own property, its
		''' own field at the end of the list below, and the same-named member on the tear-off.
		''' </summary>
		Public ReadOnly Property PorcContribSocialFGTS_erh() As WhereParameter 
			Get 
				If _PorcContribSocialFGTS_erh_W Is Nothing Then
					_PorcContribSocialFGTS_erh_W = TearOff.PorcContribSocialFGTS_erh
				End If
				Return _PorcContribSocialFGTS_erh_W
			End Get
		End Property

		''' <summary>
		''' Each field starts as Nothing, which the getters read as "not fetched yet". These fields
		''' are assigned only inside their own getters, so each holds at most one parameter for its
		''' column once a non-Nothing value has been fetched.
		''' </summary>
		Private _Empresa_erh_W As WhereParameter = Nothing
		''' <summary>
		''' Each field from here down is paired with exactly one getter above, in the same order,
		''' which makes a missing or duplicated pair easy to spot when columns change.
		''' </summary>
		Private _NatEst_erh_W As WhereParameter = Nothing
		Private _AtvEco_erh_W As WhereParameter = Nothing
		Private _CnaeFisc_erh_W As WhereParameter = Nothing
		Private _CodGPS_erh_W As WhereParameter = Nothing
		Private _CodFPAS_erh_W As WhereParameter = Nothing
		Private _CodTerc_erh_W As WhereParameter = Nothing
		Private _CodFGTS_erh_W As WhereParameter = Nothing
		Private _DtEncAtv_erh_W As WhereParameter = Nothing
		Private _PorcFGTS_erh_W As WhereParameter = Nothing
		Private _PorcEmp_erh_W As WhereParameter = Nothing
		Private _PorcSEBRAE_erh_W As WhereParameter = Nothing
		Private _PorcFAEREA_erh_W As WhereParameter = Nothing
		Private _PorcDPC_erh_W As WhereParameter = Nothing
		Private _PorcINCRA_erh_W As WhereParameter = Nothing
		Private _PorcSESI_erh_W As WhereParameter = Nothing
		Private _PorcSESC_erh_W As WhereParameter = Nothing
		Private _PorcSEST_erh_W As WhereParameter = Nothing
		Private _PorcSENAR_erh_W As WhereParameter = Nothing
		Private _PorcSENAI_erh_W As WhereParameter = Nothing
		Private _PorcSENAC_erh_W As WhereParameter = Nothing
		Private _PorcSENAT_erh_W As WhereParameter = Nothing
		Private _PorcEDUC_erh_W As WhereParameter = Nothing
		Private _PorcSESCOOP_erh_W As WhereParameter = Nothing
		Private _PartcPAT_erh_W As WhereParameter = Nothing
		Private _NumeroBancoFGTS_erh_W As WhereParameter = Nothing
		Private _ContaBancoFGTS_erh_W As WhereParameter = Nothing
		Private _BancoFGTS_erh_W As WhereParameter = Nothing
		Private _AgenciaFGTS_erh_W As WhereParameter = Nothing
		Private _PorcOutros_erh_W As WhereParameter = Nothing
		Private _PisPasep_erh_W As WhereParameter = Nothing
		Private _PorteEmp_erh_W As WhereParameter = Nothing
		Private _CodPesResp_erh_W As WhereParameter = Nothing
		Private _CodPesDir_erh_W As WhereParameter = Nothing
		Private _PorcTerc_erh_W As WhereParameter = Nothing
		Private _PorcSAT_erh_W As WhereParameter = Nothing
		Private _CodEmpRE_erh_W As WhereParameter = Nothing
		Private _CodEmpSeqRE_erh_W As WhereParameter = Nothing
		Private _MesComercial_erh_W As WhereParameter = Nothing
		Private _PorcINSSEmp_erh_W As WhereParameter = Nothing
		Private _MatINSS_erh_W As WhereParameter = Nothing
		Private _PorcMultaFGTS_erh_W As WhereParameter = Nothing
		Private _CodNatJur_erh_W As WhereParameter = Nothing
		Private _CodAtvEco_erh_W As WhereParameter = Nothing
		Private _EmpresaMatriz_erh_W As WhereParameter = Nothing
		Private _Tipo_erh_W As WhereParameter = Nothing
		Private _TipoContabil_erh_W As WhereParameter = Nothing
		Private _NomeAgFGTS_erh_W As WhereParameter = Nothing
		Private _NumEndFGTS_erh_W As WhereParameter = Nothing
		Private _NumBrrFGTS_erh_W As WhereParameter = Nothing
		Private _NumLogrFGTS_erh_W As WhereParameter = Nothing
		Private _NatDeclarante_erh_W As WhereParameter = Nothing
		Private _CodPesRespFolha_erh_W As WhereParameter = Nothing
		Private _CentralizarFGTS_erh_W As WhereParameter = Nothing
		Private _DataMesFolha_erh_W As WhereParameter = Nothing
		Private _DataUltMes_erh_W As WhereParameter = Nothing
		Private _UsrAprovMesFolha_erh_W As WhereParameter = Nothing
		Private _DataAprovMesFolha_erh_W As WhereParameter = Nothing
		Private _PorcFAP_erh_W As WhereParameter = Nothing
		Private _NumProcFAP_erh_W As WhereParameter = Nothing
		Private _NumProcRAT_erh_W As WhereParameter = Nothing
		Private _CodTercsSusp_erh_W As WhereParameter = Nothing
		Private _IndContribuicao_erh_W As WhereParameter = Nothing
		Private _TipoLotacaoTrib_erh_W As WhereParameter = Nothing
		Private _DtProducaoeSocial_erh_W As WhereParameter = Nothing
		Private _EnviarESocial_erh_W As WhereParameter = Nothing
		Private _TipoAmbienteES_erh_W As WhereParameter = Nothing
		Private _DataInicio_erh_W As WhereParameter = Nothing
		''' <summary>
		''' Cache for PorcContribSocialFGTS_erh, the last column property; it ends the run of
		''' per-column fields.
		''' </summary>
		Private _PorcContribSocialFGTS_erh_W As WhereParameter = Nothing

		''' <summary>
		''' Set by the constructor from its argument and held for the life of the WhereClause.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Declared without an initializer, so it begins as Nothing, which is the state the TearOff
		''' getter tests before building the tear-off.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' The entity is stored as given. The column parameters are not created here; each one
		''' waits for its first read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The entity is not checked here, so a Nothing argument is stored as it is.
			Me._entity = entity
		End Sub

		''' <summary>
		''' Every column property reads through here, so all of them draw from one
		''' TearOffWhereParameter per WhereClause. The tear-off is built on first read, not in the
		''' constructor, so a WhereClause whose filters are never touched never builds one.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Nothing means the tear-off is not built yet. Only this getter assigns _tearOff,
				' so after the first read it stays the same object for the life of this
				' WhereClause.
				If _tearOff Is Nothing Then
					' Passing Me binds the tear-off to this WhereClause. A second WhereClause gets
					' its own tear-off and therefore its own set of column parameters.
					_tearOff = New TearOffWhereParameter(Me)
				End If
				' Column getters reach this line once for each column read before it is cached.
				' For example, reading Empresa_erh and then NatEst_erh runs this getter twice but
				' builds the tear-off only on the first of those reads.
				Return _tearOff
			End Get
		End Property

	End Class
#End Region

End Class
