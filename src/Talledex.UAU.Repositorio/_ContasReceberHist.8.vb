' Builds per-column filter parameters for the _ContasReceberHist entity and holds per-column ADO
' field references for its record. A WhereClause wraps one BusinessEntity, creates one
' TearOffWhereParameter on first use, and hands out one WhereParameter per column, each cached in
' its own private field. A column read goes from the column property to the TearOff getter and
' then to the matching tear-off member, but only while that column's cache is Nothing. The nested
' MyFields class is a store of UAUADODB.Field references, one per column, with no logic beyond get
' and set. No call order is required: any column may be read first, and that first read is what
' brings the tear-off into being.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ContasReceberHist
	Inherits SqlClientEntity
	
#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

		''' <summary>
		''' Filter clause for one entity. It is marked not visible to COM, so COM clients of this
		''' assembly cannot see it even though it is Public. The entity is stored exactly as given,
		''' and nothing here checks it for Nothing.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' Nothing else happens at construction. The tear-off and all column parameters are
			' created later by the getters below, so a new clause holds no WhereParameter objects
			' until a column is read.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' This property is public, so callers can also read a column straight from TearOff. That
		''' path skips the per-column cache below, and whether the same instance comes back then
		''' depends on TearOffWhereParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is built on first use and then reused, so all column parameters of
				' this clause come from one TearOffWhereParameter. That object is constructed with
				' this clause (Me), not with the entity.
				If _tearOff Is Nothing Then
					' Passing Me ties the tear-off to this clause instance. For example, with
					' clauses A and B built over the same entity, A.JurosParc_Prc and
					' B.JurosParc_Prc come from different tear-offs and are different objects, so
					' a filter set on A does not reach B.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				' New cannot yield Nothing, so this getter returns a non-Nothing object on every
				' call. The column getters rely on that when they dereference TearOff without a
				' check.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Every column property in this class follows one rule. The first read asks TearOff for
		''' the column's WhereParameter and keeps it in a private field, and every later read
		''' returns that same cached object. Values or operators set on it therefore stay in effect
		''' for as long as this WhereClause lives, and nothing in these getters resets them.
		''' </summary>
		Public ReadOnly Property NumVhist_prc() As WhereParameter 
			Get
				' The fetch happens only while the field is Nothing, so a cached parameter is
				' never replaced by these getters. If TearOff handed back Nothing, the next read
				' would simply ask again.
				If _NumVhist_prc_W Is Nothing Then
					' Reading TearOff here is what creates the tear-off on a fresh clause. For
					' example, reading NumVhist_prc and then Valor_Prc builds one tear-off and
					' fetches two parameters from it, with the second read reusing the tear-off
					' from the first.
					_NumVhist_prc_W = TearOff.NumVhist_prc
				End If
				' From the second read on, control reaches this Return straight from the test
				' above and the TearOff getter is not called.
				Return _NumVhist_prc_W
			End Get
		End Property

		''' <summary>
		''' The property is ReadOnly, so callers cannot replace the cached parameter. They can only
		''' change the object it returns, and later reads see those changes.
		''' </summary>
		Public ReadOnly Property NumParc_Prc() As WhereParameter 
			Get
				If _NumParc_Prc_W Is Nothing Then
					' The tear-off member read here must be the one for this property's column.
					' Pointing it at another member would hand out that other column's parameter
					' while the cache still sits under NumParc_Prc.
					_NumParc_Prc_W = TearOff.NumParc_Prc
				End If
				Return _NumParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Prc() As WhereParameter 
			Get
				If _Tipo_Prc_W Is Nothing Then
					' Reading one column fills only its own cache. On a fresh clause, after a
					' single read of Tipo_Prc, _NumParcGer_Prc_W and every other column cache are
					' still Nothing, and only _tearOff has been set besides.
					_Tipo_Prc_W = TearOff.Tipo_Prc
				End If
				Return _Tipo_Prc_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Prc() As WhereParameter 
			Get
				If _NumParcGer_Prc_W Is Nothing Then
					_NumParcGer_Prc_W = TearOff.NumParcGer_Prc
				End If
				' Two reads return the same reference, so a value set through the handle from the
				' first read is visible through the handle from the second.
				Return _NumParcGer_Prc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_prc() As WhereParameter 
			Get
				If _Empresa_prc_W Is Nothing Then
					_Empresa_prc_W = TearOff.Empresa_prc
				End If
				Return _Empresa_prc_W
			End Get
		End Property

		Public ReadOnly Property Obra_Prc() As WhereParameter 
			Get
				If _Obra_Prc_W Is Nothing Then
					' While the tear-off returns an object, this assignment runs once per clause,
					' so the tear-off member for this column is read only on the first access.
					_Obra_Prc_W = TearOff.Obra_Prc
				End If
				Return _Obra_Prc_W
			End Get
		End Property

		Public ReadOnly Property NumVend_prc() As WhereParameter 
			Get
				If _NumVend_prc_W Is Nothing Then
					_NumVend_prc_W = TearOff.NumVend_prc
				End If
				Return _NumVend_prc_W
			End Get
		End Property

		Public ReadOnly Property Data_Prc() As WhereParameter 
			Get
				' This getter has no type-specific handling. The date column goes through the same
				' fetch-and-cache steps as the numeric and text columns.
				If _Data_Prc_W Is Nothing Then
					_Data_Prc_W = TearOff.Data_Prc
				End If
				Return _Data_Prc_W
			End Get
		End Property

		Public ReadOnly Property Valor_Prc() As WhereParameter 
			Get
				' Is Nothing compares references, so any equality that WhereParameter may define
				' has no effect on this test. A parameter that has had no value set still counts
				' as cached.
				If _Valor_Prc_W Is Nothing Then
					_Valor_Prc_W = TearOff.Valor_Prc
				End If
				Return _Valor_Prc_W
			End Get
		End Property

		Public ReadOnly Property Status_Prc() As WhereParameter 
			Get
				If _Status_Prc_W Is Nothing Then
					_Status_Prc_W = TearOff.Status_Prc
				End If
				Return _Status_Prc_W
			End Get
		End Property

		Public ReadOnly Property EmBanco_Prc() As WhereParameter 
			Get
				If _EmBanco_Prc_W Is Nothing Then
					' If the tear-off member throws, the assignment never runs and the field stays
					' Nothing. The next read of this property then tries the fetch again.
					_EmBanco_Prc_W = TearOff.EmBanco_Prc
				End If
				Return _EmBanco_Prc_W
			End Get
		End Property

		Public ReadOnly Property Origem_Prc() As WhereParameter 
			Get
				If _Origem_Prc_W Is Nothing Then
					_Origem_Prc_W = TearOff.Origem_Prc
				End If
				Return _Origem_Prc_W
			End Get
		End Property

		Public ReadOnly Property Cliente_Prc() As WhereParameter 
			Get
				' A caller may keep the returned reference instead of re-reading the property
				' before each change, because both paths lead to the same object.
				If _Cliente_Prc_W Is Nothing Then
					_Cliente_Prc_W = TearOff.Cliente_Prc
				End If
				Return _Cliente_Prc_W
			End Get
		End Property

		Public ReadOnly Property DataPror_Prc() As WhereParameter 
			Get
				If _DataPror_Prc_W Is Nothing Then
					_DataPror_Prc_W = TearOff.DataPror_Prc
				End If
				Return _DataPror_Prc_W
			End Get
		End Property

		Public ReadOnly Property JurosParc_Prc() As WhereParameter 
			Get
				If _JurosParc_Prc_W Is Nothing Then
					_JurosParc_Prc_W = TearOff.JurosParc_Prc
				End If
				Return _JurosParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property ComoParc_Prc() As WhereParameter 
			Get
				If _ComoParc_Prc_W Is Nothing Then
					_ComoParc_Prc_W = TearOff.ComoParc_Prc
				End If
				Return _ComoParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property IdxReaj_Prc() As WhereParameter 
			Get
				If _IdxReaj_Prc_W Is Nothing Then
					_IdxReaj_Prc_W = TearOff.IdxReaj_Prc
				End If
				Return _IdxReaj_Prc_W
			End Get
		End Property

		Public ReadOnly Property AmortParc_Prc() As WhereParameter 
			Get
				If _AmortParc_Prc_W Is Nothing Then
					_AmortParc_Prc_W = TearOff.AmortParc_Prc
				End If
				Return _AmortParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property BegEndParc_Prc() As WhereParameter 
			Get
				If _BegEndParc_Prc_W Is Nothing Then
					_BegEndParc_Prc_W = TearOff.BegEndParc_Prc
				End If
				Return _BegEndParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property DtIdxParc_Prc() As WhereParameter 
			Get
				If _DtIdxParc_Prc_W Is Nothing Then
					_DtIdxParc_Prc_W = TearOff.DtIdxParc_Prc
				End If
				Return _DtIdxParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property DtJurParc_Prc() As WhereParameter 
			Get
				If _DtJurParc_Prc_W Is Nothing Then
					_DtJurParc_Prc_W = TearOff.DtJurParc_Prc
				End If
				Return _DtJurParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property Cap_Prc() As WhereParameter 
			Get
				If _Cap_Prc_W Is Nothing Then
					_Cap_Prc_W = TearOff.Cap_Prc
				End If
				Return _Cap_Prc_W
			End Get
		End Property

		Public ReadOnly Property TotParc_Prc() As WhereParameter 
			Get
				If _TotParc_Prc_W Is Nothing Then
					_TotParc_Prc_W = TearOff.TotParc_Prc
				End If
				Return _TotParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property DtParc_Prc() As WhereParameter 
			Get
				If _DtParc_Prc_W Is Nothing Then
					_DtParc_Prc_W = TearOff.DtParc_Prc
				End If
				Return _DtParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property ValorResiduo_Prc() As WhereParameter 
			Get
				If _ValorResiduo_Prc_W Is Nothing Then
					_ValorResiduo_Prc_W = TearOff.ValorResiduo_Prc
				End If
				Return _ValorResiduo_Prc_W
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_Prc() As WhereParameter 
			Get
				If _GrupoIdx_Prc_W Is Nothing Then
					_GrupoIdx_Prc_W = TearOff.GrupoIdx_Prc
				End If
				Return _GrupoIdx_Prc_W
			End Get
		End Property

		Public ReadOnly Property GrupoParc_Prc() As WhereParameter 
			Get
				If _GrupoParc_Prc_W Is Nothing Then
					_GrupoParc_Prc_W = TearOff.GrupoParc_Prc
				End If
				Return _GrupoParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property StatusCbr_Prc() As WhereParameter 
			Get
				If _StatusCbr_Prc_W Is Nothing Then
					_StatusCbr_Prc_W = TearOff.StatusCbr_Prc
				End If
				Return _StatusCbr_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_Prc() As WhereParameter 
			Get
				If _CapCorrecaoAtr_Prc_W Is Nothing Then
					_CapCorrecaoAtr_Prc_W = TearOff.CapCorrecaoAtr_Prc
				End If
				Return _CapCorrecaoAtr_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapJuros_Prc() As WhereParameter 
			Get
				If _CapJuros_Prc_W Is Nothing Then
					_CapJuros_Prc_W = TearOff.CapJuros_Prc
				End If
				Return _CapJuros_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecao_Prc() As WhereParameter 
			Get
				If _CapCorrecao_Prc_W Is Nothing Then
					_CapCorrecao_Prc_W = TearOff.CapCorrecao_Prc
				End If
				Return _CapCorrecao_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapMulta_Prc() As WhereParameter 
			Get
				If _CapMulta_Prc_W Is Nothing Then
					_CapMulta_Prc_W = TearOff.CapMulta_Prc
				End If
				Return _CapMulta_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_Prc() As WhereParameter 
			Get
				If _CapJurosAtr_Prc_W Is Nothing Then
					_CapJurosAtr_Prc_W = TearOff.CapJurosAtr_Prc
				End If
				Return _CapJurosAtr_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapAcrescimo_Prc() As WhereParameter 
			Get
				If _CapAcrescimo_Prc_W Is Nothing Then
					_CapAcrescimo_Prc_W = TearOff.CapAcrescimo_Prc
				End If
				Return _CapAcrescimo_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapDesconto_Prc() As WhereParameter 
			Get
				If _CapDesconto_Prc_W Is Nothing Then
					_CapDesconto_Prc_W = TearOff.CapDesconto_Prc
				End If
				Return _CapDesconto_Prc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Prc() As WhereParameter 
			Get
				If _Anexos_Prc_W Is Nothing Then
					_Anexos_Prc_W = TearOff.Anexos_Prc
				End If
				Return _Anexos_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_Prc() As WhereParameter 
			Get
				If _CapDescontoAntec_Prc_W Is Nothing Then
					_CapDescontoAntec_Prc_W = TearOff.CapDescontoAntec_Prc
				End If
				Return _CapDescontoAntec_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapTaxaBol_prc() As WhereParameter 
			Get
				If _CapTaxaBol_prc_W Is Nothing Then
					' Each property reads the tear-off member of exactly the same name, including
					' the lower-case prc suffix some columns use, as here with CapTaxaBol_prc.
					' Keep that spelling when adding a column, or the member lookup will not
					' match.
					_CapTaxaBol_prc_W = TearOff.CapTaxaBol_prc
				End If
				Return _CapTaxaBol_prc_W
			End Get
		End Property

		Public ReadOnly Property ValorTaxaBol_prc() As WhereParameter 
			Get
				If _ValorTaxaBol_prc_W Is Nothing Then
					_ValorTaxaBol_prc_W = TearOff.ValorTaxaBol_prc
				End If
				Return _ValorTaxaBol_prc_W
			End Get
		End Property

		Public ReadOnly Property NumCtp_prc() As WhereParameter 
			Get
				If _NumCtp_prc_W Is Nothing Then
					_NumCtp_prc_W = TearOff.NumCtp_prc
				End If
				Return _NumCtp_prc_W
			End Get
		End Property

		Public ReadOnly Property OrigemCusta_prc() As WhereParameter 
			Get
				If _OrigemCusta_prc_W Is Nothing Then
					_OrigemCusta_prc_W = TearOff.OrigemCusta_prc
				End If
				Return _OrigemCusta_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarMulta_prc() As WhereParameter 
			Get
				If _CobrarMulta_prc_W Is Nothing Then
					_CobrarMulta_prc_W = TearOff.CobrarMulta_prc
				End If
				Return _CobrarMulta_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosAtr_prc() As WhereParameter 
			Get
				If _CobrarJurosAtr_prc_W Is Nothing Then
					_CobrarJurosAtr_prc_W = TearOff.CobrarJurosAtr_prc
				End If
				Return _CobrarJurosAtr_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_prc() As WhereParameter 
			Get
				If _CobrarTxAdm_prc_W Is Nothing Then
					_CobrarTxAdm_prc_W = TearOff.CobrarTxAdm_prc
				End If
				Return _CobrarTxAdm_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarImposto_prc() As WhereParameter 
			Get
				If _CobrarImposto_prc_W Is Nothing Then
					_CobrarImposto_prc_W = TearOff.CobrarImposto_prc
				End If
				Return _CobrarImposto_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarCorrecao_prc() As WhereParameter 
			Get
				If _CobrarCorrecao_prc_W Is Nothing Then
					_CobrarCorrecao_prc_W = TearOff.CobrarCorrecao_prc
				End If
				Return _CobrarCorrecao_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarCPMF_prc() As WhereParameter 
			Get
				If _CobrarCPMF_prc_W Is Nothing Then
					_CobrarCPMF_prc_W = TearOff.CobrarCPMF_prc
				End If
				Return _CobrarCPMF_prc_W
			End Get
		End Property

		Public ReadOnly Property RepassarLocador_prc() As WhereParameter 
			Get
				If _RepassarLocador_prc_W Is Nothing Then
					_RepassarLocador_prc_W = TearOff.RepassarLocador_prc
				End If
				Return _RepassarLocador_prc_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCusta_prc() As WhereParameter 
			Get
				If _ValDescontoCusta_prc_W Is Nothing Then
					_ValDescontoCusta_prc_W = TearOff.ValDescontoCusta_prc
				End If
				Return _ValDescontoCusta_prc_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCusta_prc() As WhereParameter 
			Get
				If _CapDescontoCusta_prc_W Is Nothing Then
					_CapDescontoCusta_prc_W = TearOff.CapDescontoCusta_prc
				End If
				Return _CapDescontoCusta_prc_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoImposto_prc() As WhereParameter 
			Get
				If _ValDescontoImposto_prc_W Is Nothing Then
					_ValDescontoImposto_prc_W = TearOff.ValDescontoImposto_prc
				End If
				Return _ValDescontoImposto_prc_W
			End Get
		End Property

		Public ReadOnly Property TotParcGrupo_prc() As WhereParameter 
			Get
				If _TotParcGrupo_prc_W Is Nothing Then
					_TotParcGrupo_prc_W = TearOff.TotParcGrupo_prc
				End If
				Return _TotParcGrupo_prc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Prc() As WhereParameter 
			Get
				If _DataCad_Prc_W Is Nothing Then
					_DataCad_Prc_W = TearOff.DataCad_Prc
				End If
				Return _DataCad_Prc_W
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_Prc() As WhereParameter 
			Get
				If _DtJurosComJuros_Prc_W Is Nothing Then
					_DtJurosComJuros_Prc_W = TearOff.DtJurosComJuros_Prc
				End If
				Return _DtJurosComJuros_Prc_W
			End Get
		End Property

		Public ReadOnly Property Obs_Prc() As WhereParameter 
			Get
				If _Obs_Prc_W Is Nothing Then
					_Obs_Prc_W = TearOff.Obs_Prc
				End If
				Return _Obs_Prc_W
			End Get
		End Property

		Public ReadOnly Property DataIniPeriodoAluguel_prc() As WhereParameter 
			Get
				If _DataIniPeriodoAluguel_prc_W Is Nothing Then
					_DataIniPeriodoAluguel_prc_W = TearOff.DataIniPeriodoAluguel_prc
				End If
				Return _DataIniPeriodoAluguel_prc_W
			End Get
		End Property

		Public ReadOnly Property CapRepasse_Prc() As WhereParameter 
			Get
				If _CapRepasse_Prc_W Is Nothing Then
					_CapRepasse_Prc_W = TearOff.CapRepasse_Prc
				End If
				Return _CapRepasse_Prc_W
			End Get
		End Property

		Public ReadOnly Property NumeroBanco_prc() As WhereParameter 
			Get
				If _NumeroBanco_prc_W Is Nothing Then
					_NumeroBanco_prc_W = TearOff.NumeroBanco_prc
				End If
				Return _NumeroBanco_prc_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_prc() As WhereParameter 
			Get
				If _ContaBanco_prc_W Is Nothing Then
					_ContaBanco_prc_W = TearOff.ContaBanco_prc
				End If
				Return _ContaBanco_prc_W
			End Get
		End Property

		Public ReadOnly Property NumPcb_prc() As WhereParameter 
			Get
				If _NumPcb_prc_W Is Nothing Then
					_NumPcb_prc_W = TearOff.NumPcb_prc
				End If
				Return _NumPcb_prc_W
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_prc() As WhereParameter 
			Get
				If _DataSegJuros_prc_W Is Nothing Then
					_DataSegJuros_prc_W = TearOff.DataSegJuros_prc
				End If
				Return _DataSegJuros_prc_W
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_prc() As WhereParameter 
			Get
				If _PorcSegJuros_prc_W Is Nothing Then
					_PorcSegJuros_prc_W = TearOff.PorcSegJuros_prc
				End If
				Return _PorcSegJuros_prc_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_prc() As WhereParameter 
			Get
				If _CarenciaAtraso_prc_W Is Nothing Then
					_CarenciaAtraso_prc_W = TearOff.CarenciaAtraso_prc
				End If
				Return _CarenciaAtraso_prc_W
			End Get
		End Property

		''' <summary>
		''' Set once in the constructor and not reassigned anywhere in this class.
		''' </summary>
		Private _entity As BusinessEntity

		''' <summary>
		''' Stays Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Per-column caches. Each one stays Nothing until it is first read through its matching
		''' property, and after that it keeps the first parameter obtained.
		''' </summary>
		Private _NumVhist_prc_W As WhereParameter = Nothing
		''' <summary>
		''' Set by the NumParc_Prc getter on its first read. The cache fields follow the same order
		''' as the properties above, which makes it easy to match each property to its field.
		''' </summary>
		Private _NumParc_Prc_W As WhereParameter = Nothing
		Private _Tipo_Prc_W As WhereParameter = Nothing
		Private _NumParcGer_Prc_W As WhereParameter = Nothing
		Private _Empresa_prc_W As WhereParameter = Nothing
		Private _Obra_Prc_W As WhereParameter = Nothing
		Private _NumVend_prc_W As WhereParameter = Nothing
		Private _Data_Prc_W As WhereParameter = Nothing
		Private _Valor_Prc_W As WhereParameter = Nothing
		Private _Status_Prc_W As WhereParameter = Nothing
		Private _EmBanco_Prc_W As WhereParameter = Nothing
		Private _Origem_Prc_W As WhereParameter = Nothing
		Private _Cliente_Prc_W As WhereParameter = Nothing
		Private _DataPror_Prc_W As WhereParameter = Nothing
		Private _JurosParc_Prc_W As WhereParameter = Nothing
		Private _ComoParc_Prc_W As WhereParameter = Nothing
		Private _IdxReaj_Prc_W As WhereParameter = Nothing
		Private _AmortParc_Prc_W As WhereParameter = Nothing
		Private _BegEndParc_Prc_W As WhereParameter = Nothing
		Private _DtIdxParc_Prc_W As WhereParameter = Nothing
		Private _DtJurParc_Prc_W As WhereParameter = Nothing
		Private _Cap_Prc_W As WhereParameter = Nothing
		Private _TotParc_Prc_W As WhereParameter = Nothing
		Private _DtParc_Prc_W As WhereParameter = Nothing
		Private _ValorResiduo_Prc_W As WhereParameter = Nothing
		Private _GrupoIdx_Prc_W As WhereParameter = Nothing
		Private _GrupoParc_Prc_W As WhereParameter = Nothing
		Private _StatusCbr_Prc_W As WhereParameter = Nothing
		Private _CapCorrecaoAtr_Prc_W As WhereParameter = Nothing
		Private _CapJuros_Prc_W As WhereParameter = Nothing
		Private _CapCorrecao_Prc_W As WhereParameter = Nothing
		Private _CapMulta_Prc_W As WhereParameter = Nothing
		Private _CapJurosAtr_Prc_W As WhereParameter = Nothing
		Private _CapAcrescimo_Prc_W As WhereParameter = Nothing
		Private _CapDesconto_Prc_W As WhereParameter = Nothing
		Private _Anexos_Prc_W As WhereParameter = Nothing
		Private _CapDescontoAntec_Prc_W As WhereParameter = Nothing
		Private _CapTaxaBol_prc_W As WhereParameter = Nothing
		Private _ValorTaxaBol_prc_W As WhereParameter = Nothing
		Private _NumCtp_prc_W As WhereParameter = Nothing
		Private _OrigemCusta_prc_W As WhereParameter = Nothing
		Private _CobrarMulta_prc_W As WhereParameter = Nothing
		Private _CobrarJurosAtr_prc_W As WhereParameter = Nothing
		Private _CobrarTxAdm_prc_W As WhereParameter = Nothing
		Private _CobrarImposto_prc_W As WhereParameter = Nothing
		Private _CobrarCorrecao_prc_W As WhereParameter = Nothing
		Private _CobrarCPMF_prc_W As WhereParameter = Nothing
		Private _RepassarLocador_prc_W As WhereParameter = Nothing
		Private _ValDescontoCusta_prc_W As WhereParameter = Nothing
		Private _CapDescontoCusta_prc_W As WhereParameter = Nothing
		Private _ValDescontoImposto_prc_W As WhereParameter = Nothing
		Private _TotParcGrupo_prc_W As WhereParameter = Nothing
		Private _DataCad_Prc_W As WhereParameter = Nothing
		Private _DtJurosComJuros_Prc_W As WhereParameter = Nothing
		Private _Obs_Prc_W As WhereParameter = Nothing
		Private _DataIniPeriodoAluguel_prc_W As WhereParameter = Nothing
		Private _CapRepasse_Prc_W As WhereParameter = Nothing
		Private _NumeroBanco_prc_W As WhereParameter = Nothing
		Private _ContaBanco_prc_W As WhereParameter = Nothing
		Private _NumPcb_prc_W As WhereParameter = Nothing
		Private _DataSegJuros_prc_W As WhereParameter = Nothing
		''' <summary>
		''' From this field to the end of the list, the column names also appear as MyFields
		''' properties below, for example PorcSegJuros_prc and NumMdrPreferencial_prc. A filter
		''' column can therefore be matched to its record field by name.
		''' </summary>
		Private _PorcSegJuros_prc_W As WhereParameter = Nothing
		Private _CarenciaAtraso_prc_W As WhereParameter = Nothing
		Private _CarenciaAtrasoCorrecao_prc_W As WhereParameter = Nothing
		Private _CobrarJurosProRata_prc_W As WhereParameter = Nothing
		Private _TipoSeguro_prc_W As WhereParameter = Nothing
		Private _CobrarJurosProRataPrimeiroMes_prc_W As WhereParameter = Nothing
		Private _CapDescontoCondicional_prc_W As WhereParameter = Nothing
		Private _Renegociada_prc_W As WhereParameter = Nothing
		Private _NumMdrPreferencial_prc_W As WhereParameter = Nothing
	End Class

#End Region	

	#Region "MyFields"
	Partial Private Class MyFields
		''' <summary>
		''' Holds one UAUADODB.Field per column of the record. The class is private and nested, so
		''' only code inside _ContasReceberHist can reach it. Its properties are plain get and set
		''' with no checks, so a Field stays Nothing until something assigns it, and a later
		''' assignment replaces the earlier one.
		''' </summary>
		Public Property PorcSegJuros_prc As UAUADODB.Field
			Get
				' Returns the stored reference as is. No Field is created or looked up, so a read
				' before any assignment yields Nothing.
				Return _PorcSegJuros_prc
			End Get
			Set(Value As UAUADODB.Field)
				' Assigning Nothing is accepted and puts the property back in its unset state.
				_PorcSegJuros_prc = Value
			End Set
		End Property

		''' <summary>
		''' The backing fields have no initializer, so each one starts as Nothing, like the
		''' explicitly initialised caches in WhereClause.
		''' </summary>
		Private _PorcSegJuros_prc As UAUADODB.Field
		''' <summary>
		''' Because MyFields is Private and nested, even classes that inherit from
		''' _ContasReceberHist cannot reach it. Only members of _ContasReceberHist itself can use
		''' these Public properties.
		''' </summary>
		Public Property CarenciaAtraso_prc As UAUADODB.Field
			Get
				Return _CarenciaAtraso_prc
			End Get
			Set(Value As UAUADODB.Field)
				_CarenciaAtraso_prc = Value
			End Set
		End Property

		Private _CarenciaAtraso_prc As UAUADODB.Field
		Public Property CarenciaAtrasoCorrecao_prc As UAUADODB.Field
			Get
				Return _CarenciaAtrasoCorrecao_prc
			End Get
			Set(Value As UAUADODB.Field)
				_CarenciaAtrasoCorrecao_prc = Value
			End Set
		End Property

		Private _CarenciaAtrasoCorrecao_prc As UAUADODB.Field
		Public Property CobrarJurosProRata_prc As UAUADODB.Field
			Get
				' Unlike the WhereClause getters, this getter never creates anything on demand.
				' Whatever fills MyFields has to assign each Field before code reads it.
				Return _CobrarJurosProRata_prc
			End Get
			Set(Value As UAUADODB.Field)
				_CobrarJurosProRata_prc = Value
			End Set
		End Property

		Private _CobrarJurosProRata_prc As UAUADODB.Field
		Public Property TipoSeguro_prc As UAUADODB.Field
			Get
				Return _TipoSeguro_prc
			End Get
			Set(Value As UAUADODB.Field)
				_TipoSeguro_prc = Value
			End Set
		End Property

		Private _TipoSeguro_prc As UAUADODB.Field
		''' <summary>
		''' Each column is declared as a property followed by its backing field. Adding a column
		''' means adding both, named alike, as the existing pairs are.
		''' </summary>
		Public Property CobrarJurosProRataPrimeiroMes_prc As UAUADODB.Field
			Get
				Return _CobrarJurosProRataPrimeiroMes_prc
			End Get
			Set(Value As UAUADODB.Field)
				_CobrarJurosProRataPrimeiroMes_prc = Value
			End Set
		End Property

		Private _CobrarJurosProRataPrimeiroMes_prc As UAUADODB.Field
		Public Property CapDescontoCondicional_prc As UAUADODB.Field
			Get
				Return _CapDescontoCondicional_prc
			End Get
			Set(Value As UAUADODB.Field)
				_CapDescontoCondicional_prc = Value
			End Set
		End Property

		Private _CapDescontoCondicional_prc As UAUADODB.Field
		Public Property Renegociada_prc As UAUADODB.Field
			Get
				Return _Renegociada_prc
			End Get
			Set(Value As UAUADODB.Field)
				' The setter and getter touch only their own backing field, so assigning one
				' column never affects another column's Field.
				_Renegociada_prc = Value
			End Set
		End Property

		Private _Renegociada_prc As UAUADODB.Field
		Public Property NumMdrPreferencial_prc As UAUADODB.Field
			Get
				Return _NumMdrPreferencial_prc
			End Get
			Set(Value As UAUADODB.Field)
				_NumMdrPreferencial_prc = Value
			End Set
		End Property

		Private _NumMdrPreferencial_prc As UAUADODB.Field
	End Class
#End Region	

End Class
