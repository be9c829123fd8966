' Supplies the nested WhereClause class, which hands out one WhereParameter per column of
' _ContasReceber for building filter conditions, along with part of the private MyFields class,
' which holds UAUADODB.Field references for several columns. Each WhereClause column property
' creates its WhereParameter on first read. It takes that parameter from a single
' TearOffWhereParameter, which is itself created on first use with the WhereClause as its owner.
' The result is cached in a per-column field, so repeated reads return the same object.
' Constructing a WhereClause only stores the BusinessEntity; no tear-off or parameter exists until
' a property is read. The MyFields properties are plain get/set pairs over underscore-prefixed
' backing fields.
Imports System.Data.SqlClient


Imports Talledex.UAU.DAL

Imports UAUADODB




Partial Public MustInherit Class _ContasReceber
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"


    <System.Runtime.InteropServices.ComVisible(False)>
    Public Partial class WhereClause

#Region "TearOff's"

		''' <summary>
		''' Holds the one TearOffWhereParameter shared by every column property of this WhereClause.
		''' It stays Nothing until TearOff is first read.
		''' </summary>
		private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Creates the tear-off on first access and returns the same instance afterwards, so every
		''' column property draws its WhereParameter from one source. Passing Me ties the tear-off
		''' to this WhereClause rather than to the entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Nothing is the only signal that creation is still pending. This class never
				' resets the field, so the tear-off is built at most once per WhereClause.
				If _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				return _tearOff
			End Get
		End Property
		
#End Region	

		''' <summary>
		''' Cache for the NumParc_Prc parameter. Every column below uses the same pairing: a private
		''' field named after the property with a _W suffix, starting as Nothing.
		''' </summary>
		Private _NumParc_Prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The first read copies TearOff.NumParc_Prc into the cache, and later reads return that
        ''' cached reference. A condition set on the returned WhereParameter is therefore still
        ''' present on the next read.
        ''' </summary>
        Public ReadOnly Property NumParc_Prc() As WhereParameter
			Get
				' Reading any column property for the first time also creates the tear-off through
				' TearOff, so callers need no setup beyond constructing the WhereClause.
				If _NumParc_Prc_W Is Nothing Then
					_NumParc_Prc_W = TearOff.NumParc_Prc
				End If
				Return _NumParc_Prc_W
			End Get
		End Property
		
		Private _Tipo_Prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Once the value is cached, later reads do not consult TearOff.Tipo_Prc again, so whatever
        ''' that member yields afterwards is not seen through this property.
        ''' </summary>
        Public ReadOnly Property Tipo_Prc() As WhereParameter
			Get
				' If TearOff.Tipo_Prc itself gives Nothing, the cache stays Nothing and the next
				' read asks the tear-off again instead of keeping the empty result.
				If _Tipo_Prc_W Is Nothing Then
					_Tipo_Prc_W = TearOff.Tipo_Prc
				End If
				Return _Tipo_Prc_W
			End Get
		End Property
		
		Private _NumParcGer_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property NumParcGer_Prc() As WhereParameter
			Get
				If _NumParcGer_Prc_W Is Nothing Then
					_NumParcGer_Prc_W = TearOff.NumParcGer_Prc
				End If
				Return _NumParcGer_Prc_W
			End Get
		End Property
		
		Private _Empresa_prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Each column caches independently. Reading Empresa_prc fills only its own field and, if
        ''' needed, the shared tear-off, leaving every other column field at Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_prc() As WhereParameter
			Get
				If _Empresa_prc_W Is Nothing Then
					_Empresa_prc_W = TearOff.Empresa_prc
				End If
				Return _Empresa_prc_W
			End Get
		End Property
		
		Private _Obra_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property Obra_Prc() As WhereParameter
			Get
				If _Obra_Prc_W Is Nothing Then
					_Obra_Prc_W = TearOff.Obra_Prc
				End If
				Return _Obra_Prc_W
			End Get
		End Property
		
		Private _NumVend_prc_W As WhereParameter = Nothing
        Public ReadOnly Property NumVend_prc() As WhereParameter
			Get
				If _NumVend_prc_W Is Nothing Then
					_NumVend_prc_W = TearOff.NumVend_prc
				End If
				Return _NumVend_prc_W
			End Get
		End Property
		
		Private _Data_Prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Example: reading Data_Prc twice makes one access to TearOff.Data_Prc and returns two
        ''' identical references. The second read skips the If body and goes straight to Return.
        ''' </summary>
        Public ReadOnly Property Data_Prc() As WhereParameter
			Get
				If _Data_Prc_W Is Nothing Then
					_Data_Prc_W = TearOff.Data_Prc
				End If
				Return _Data_Prc_W
			End Get
		End Property
		
		Private _Valor_Prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The getter binds to the member with the identical name on TearOffWhereParameter. A
        ''' mismatch between the two names shows up as a compile error, not as a wrong column at run
        ''' time.
        ''' </summary>
        Public ReadOnly Property Valor_Prc() As WhereParameter
			Get
				If _Valor_Prc_W Is Nothing Then
					_Valor_Prc_W = TearOff.Valor_Prc
				End If
				Return _Valor_Prc_W
			End Get
		End Property
		
		Private _Status_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property Status_Prc() As WhereParameter
			Get
				If _Status_Prc_W Is Nothing Then
					_Status_Prc_W = TearOff.Status_Prc
				End If
				Return _Status_Prc_W
			End Get
		End Property
		
		Private _EmBanco_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property EmBanco_Prc() As WhereParameter
			Get
				If _EmBanco_Prc_W Is Nothing Then
					_EmBanco_Prc_W = TearOff.EmBanco_Prc
				End If
				Return _EmBanco_Prc_W
			End Get
		End Property
		
		Private _Origem_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property Origem_Prc() As WhereParameter
			Get
				If _Origem_Prc_W Is Nothing Then
					_Origem_Prc_W = TearOff.Origem_Prc
				End If
				Return _Origem_Prc_W
			End Get
		End Property
		
		Private _Cliente_Prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The property is read-only, so callers cannot replace the cached WhereParameter. They can
        ''' only configure the instance returned here.
        ''' </summary>
        Public ReadOnly Property Cliente_Prc() As WhereParameter
			Get
				If _Cliente_Prc_W Is Nothing Then
					_Cliente_Prc_W = TearOff.Cliente_Prc
				End If
				Return _Cliente_Prc_W
			End Get
		End Property
		
		Private _DataPror_Prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The same lazy-cache pattern applies. A WhereClause on which DataPror_Prc is never read
        ''' never asks the tear-off for that column.
        ''' </summary>
        Public ReadOnly Property DataPror_Prc() As WhereParameter
			Get
				If _DataPror_Prc_W Is Nothing Then
					_DataPror_Prc_W = TearOff.DataPror_Prc
				End If
				Return _DataPror_Prc_W
			End Get
		End Property
		
		Private _JurosParc_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property JurosParc_Prc() As WhereParameter
			Get
				If _JurosParc_Prc_W Is Nothing Then
					_JurosParc_Prc_W = TearOff.JurosParc_Prc
				End If
				Return _JurosParc_Prc_W
			End Get
		End Property
		
		Private _ComoParc_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property ComoParc_Prc() As WhereParameter
			Get
				If _ComoParc_Prc_W Is Nothing Then
					_ComoParc_Prc_W = TearOff.ComoParc_Prc
				End If
				Return _ComoParc_Prc_W
			End Get
		End Property
		
		Private _IdxReaj_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property IdxReaj_Prc() As WhereParameter
			Get
				If _IdxReaj_Prc_W Is Nothing Then
					_IdxReaj_Prc_W = TearOff.IdxReaj_Prc
				End If
				Return _IdxReaj_Prc_W
			End Get
		End Property
		
		Private _AmortParc_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property AmortParc_Prc() As WhereParameter
			Get
				If _AmortParc_Prc_W Is Nothing Then
					_AmortParc_Prc_W = TearOff.AmortParc_Prc
				End If
				Return _AmortParc_Prc_W
			End Get
		End Property
		
		Private _BegEndParc_Prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Like the others, this getter has no argument or filter logic of its own. What
        ''' BegEndParc_Prc compares against is decided entirely by the WhereParameter the tear-off
        ''' supplies.
        ''' </summary>
        Public ReadOnly Property BegEndParc_Prc() As WhereParameter
			Get
				If _BegEndParc_Prc_W Is Nothing Then
					_BegEndParc_Prc_W = TearOff.BegEndParc_Prc
				End If
				Return _BegEndParc_Prc_W
			End Get
		End Property
		
		Private _DtIdxParc_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property DtIdxParc_Prc() As WhereParameter
			Get
				If _DtIdxParc_Prc_W Is Nothing Then
					_DtIdxParc_Prc_W = TearOff.DtIdxParc_Prc
				End If
				Return _DtIdxParc_Prc_W
			End Get
		End Property
		
		Private _DtJurParc_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property DtJurParc_Prc() As WhereParameter
			Get
				If _DtJurParc_Prc_W Is Nothing Then
					_DtJurParc_Prc_W = TearOff.DtJurParc_Prc
				End If
				Return _DtJurParc_Prc_W
			End Get
		End Property
		
		Private _Cap_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property Cap_Prc() As WhereParameter
			Get
				If _Cap_Prc_W Is Nothing Then
					_Cap_Prc_W = TearOff.Cap_Prc
				End If
				Return _Cap_Prc_W
			End Get
		End Property
		
		Private _TotParc_Prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' With two WhereClause instances, each has its own tear-off and its own cache fields.
        ''' Reading TotParc_Prc on one leaves the other's _TotParc_Prc_W untouched.
        ''' </summary>
        Public ReadOnly Property TotParc_Prc() As WhereParameter
			Get
				If _TotParc_Prc_W Is Nothing Then
					_TotParc_Prc_W = TearOff.TotParc_Prc
				End If
				Return _TotParc_Prc_W
			End Get
		End Property
		
		Private _DtParc_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property DtParc_Prc() As WhereParameter
			Get
				If _DtParc_Prc_W Is Nothing Then
					_DtParc_Prc_W = TearOff.DtParc_Prc
				End If
				Return _DtParc_Prc_W
			End Get
		End Property
		
		Private _ValorResiduo_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property ValorResiduo_Prc() As WhereParameter
			Get
				If _ValorResiduo_Prc_W Is Nothing Then
					_ValorResiduo_Prc_W = TearOff.ValorResiduo_Prc
				End If
				Return _ValorResiduo_Prc_W
			End Get
		End Property
		
		Private _GrupoIdx_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property GrupoIdx_Prc() As WhereParameter
			Get
				If _GrupoIdx_Prc_W Is Nothing Then
					_GrupoIdx_Prc_W = TearOff.GrupoIdx_Prc
				End If
				Return _GrupoIdx_Prc_W
			End Get
		End Property
		
		Private _GrupoParc_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property GrupoParc_Prc() As WhereParameter
			Get
				If _GrupoParc_Prc_W Is Nothing Then
					_GrupoParc_Prc_W = TearOff.GrupoParc_Prc
				End If
				Return _GrupoParc_Prc_W
			End Get
		End Property
		
		Private _StatusCbr_Prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The StatusCbr_Prc cache is filled on first read and kept for the life of this
        ''' WhereClause, because nothing in the class clears it.
        ''' </summary>
        Public ReadOnly Property StatusCbr_Prc() As WhereParameter
			Get
				If _StatusCbr_Prc_W Is Nothing Then
					_StatusCbr_Prc_W = TearOff.StatusCbr_Prc
				End If
				Return _StatusCbr_Prc_W
			End Get
		End Property
		
		Private _CapCorrecaoAtr_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property CapCorrecaoAtr_Prc() As WhereParameter
			Get
				If _CapCorrecaoAtr_Prc_W Is Nothing Then
					_CapCorrecaoAtr_Prc_W = TearOff.CapCorrecaoAtr_Prc
				End If
				Return _CapCorrecaoAtr_Prc_W
			End Get
		End Property
		
		Private _CapJuros_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property CapJuros_Prc() As WhereParameter
			Get
				If _CapJuros_Prc_W Is Nothing Then
					_CapJuros_Prc_W = TearOff.CapJuros_Prc
				End If
				Return _CapJuros_Prc_W
			End Get
		End Property
		
		Private _CapCorrecao_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property CapCorrecao_Prc() As WhereParameter
			Get
				If _CapCorrecao_Prc_W Is Nothing Then
					_CapCorrecao_Prc_W = TearOff.CapCorrecao_Prc
				End If
				Return _CapCorrecao_Prc_W
			End Get
		End Property
		
		Private _CapMulta_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property CapMulta_Prc() As WhereParameter
			Get
				If _CapMulta_Prc_W Is Nothing Then
					_CapMulta_Prc_W = TearOff.CapMulta_Prc
				End If
				Return _CapMulta_Prc_W
			End Get
		End Property
		
		Private _CapJurosAtr_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property CapJurosAtr_Prc() As WhereParameter
			Get
				If _CapJurosAtr_Prc_W Is Nothing Then
					_CapJurosAtr_Prc_W = TearOff.CapJurosAtr_Prc
				End If
				Return _CapJurosAtr_Prc_W
			End Get
		End Property
		
		Private _CapAcrescimo_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property CapAcrescimo_Prc() As WhereParameter
			Get
				If _CapAcrescimo_Prc_W Is Nothing Then
					_CapAcrescimo_Prc_W = TearOff.CapAcrescimo_Prc
				End If
				Return _CapAcrescimo_Prc_W
			End Get
		End Property
		
		Private _CapDesconto_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property CapDesconto_Prc() As WhereParameter
			Get
				If _CapDesconto_Prc_W Is Nothing Then
					_CapDesconto_Prc_W = TearOff.CapDesconto_Prc
				End If
				Return _CapDesconto_Prc_W
			End Get
		End Property
		
		Private _Anexos_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property Anexos_Prc() As WhereParameter
			Get
				If _Anexos_Prc_W Is Nothing Then
					_Anexos_Prc_W = TearOff.Anexos_Prc
				End If
				Return _Anexos_Prc_W
			End Get
		End Property
		
		Private _CapDescontoAntec_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property CapDescontoAntec_Prc() As WhereParameter
			Get
				If _CapDescontoAntec_Prc_W Is Nothing Then
					_CapDescontoAntec_Prc_W = TearOff.CapDescontoAntec_Prc
				End If
				Return _CapDescontoAntec_Prc_W
			End Get
		End Property
		
		Private _CapTaxaBol_prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' This and the other lower-case prc names bind to their TearOff members regardless of
        ''' case, because Visual Basic identifiers are case-insensitive.
        ''' </summary>
        Public ReadOnly Property CapTaxaBol_prc() As WhereParameter
			Get
				If _CapTaxaBol_prc_W Is Nothing Then
					_CapTaxaBol_prc_W = TearOff.CapTaxaBol_prc
				End If
				Return _CapTaxaBol_prc_W
			End Get
		End Property
		
		Private _ValorTaxaBol_prc_W As WhereParameter = Nothing
        Public ReadOnly Property ValorTaxaBol_prc() As WhereParameter
			Get
				If _ValorTaxaBol_prc_W Is Nothing Then
					_ValorTaxaBol_prc_W = TearOff.ValorTaxaBol_prc
				End If
				Return _ValorTaxaBol_prc_W
			End Get
		End Property
		
		Private _NumCtp_prc_W As WhereParameter = Nothing
        Public ReadOnly Property NumCtp_prc() As WhereParameter
			Get
				If _NumCtp_prc_W Is Nothing Then
					_NumCtp_prc_W = TearOff.NumCtp_prc
				End If
				Return _NumCtp_prc_W
			End Get
		End Property
		
		Private _OrigemCusta_prc_W As WhereParameter = Nothing
        Public ReadOnly Property OrigemCusta_prc() As WhereParameter
			Get
				If _OrigemCusta_prc_W Is Nothing Then
					_OrigemCusta_prc_W = TearOff.OrigemCusta_prc
				End If
				Return _OrigemCusta_prc_W
			End Get
		End Property
		
		Private _CobrarMulta_prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The check-then-assign order matters: if the assignment came before the test on every
        ''' read, each call would take a fresh value from TearOff.CobrarMulta_prc, and conditions
        ''' set on an earlier reference could be lost.
        ''' </summary>
        Public ReadOnly Property CobrarMulta_prc() As WhereParameter
			Get
				If _CobrarMulta_prc_W Is Nothing Then
					_CobrarMulta_prc_W = TearOff.CobrarMulta_prc
				End If
				Return _CobrarMulta_prc_W
			End Get
		End Property
		
		Private _CobrarJurosAtr_prc_W As WhereParameter = Nothing
        Public ReadOnly Property CobrarJurosAtr_prc() As WhereParameter
			Get
				If _CobrarJurosAtr_prc_W Is Nothing Then
					_CobrarJurosAtr_prc_W = TearOff.CobrarJurosAtr_prc
				End If
				Return _CobrarJurosAtr_prc_W
			End Get
		End Property
		
		Private _CobrarTxAdm_prc_W As WhereParameter = Nothing
        Public ReadOnly Property CobrarTxAdm_prc() As WhereParameter
			Get
				If _CobrarTxAdm_prc_W Is Nothing Then
					_CobrarTxAdm_prc_W = TearOff.CobrarTxAdm_prc
				End If
				Return _CobrarTxAdm_prc_W
			End Get
		End Property
		
		Private _CobrarImposto_prc_W As WhereParameter = Nothing
        Public ReadOnly Property CobrarImposto_prc() As WhereParameter
			Get
				If _CobrarImposto_prc_W Is Nothing Then
					_CobrarImposto_prc_W = TearOff.CobrarImposto_prc
				End If
				Return _CobrarImposto_prc_W
			End Get
		End Property
		
		Private _CobrarCorrecao_prc_W As WhereParameter = Nothing
        Public ReadOnly Property CobrarCorrecao_prc() As WhereParameter
			Get
				If _CobrarCorrecao_prc_W Is Nothing Then
					_CobrarCorrecao_prc_W = TearOff.CobrarCorrecao_prc
				End If
				Return _CobrarCorrecao_prc_W
			End Get
		End Property
		
		Private _CobrarCPMF_prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Returns the cached reference even when it was obtained on a much earlier read. The
        ''' WhereParameter's state reflects every change made through any earlier read of
        ''' CobrarCPMF_prc.
        ''' </summary>
        Public ReadOnly Property CobrarCPMF_prc() As WhereParameter
			Get
				If _CobrarCPMF_prc_W Is Nothing Then
					_CobrarCPMF_prc_W = TearOff.CobrarCPMF_prc
				End If
				Return _CobrarCPMF_prc_W
			End Get
		End Property
		
		Private _RepassarLocador_prc_W As WhereParameter = Nothing
        Public ReadOnly Property RepassarLocador_prc() As WhereParameter
			Get
				If _RepassarLocador_prc_W Is Nothing Then
					_RepassarLocador_prc_W = TearOff.RepassarLocador_prc
				End If
				Return _RepassarLocador_prc_W
			End Get
		End Property
		
		Private _ValDescontoCusta_prc_W As WhereParameter = Nothing
        Public ReadOnly Property ValDescontoCusta_prc() As WhereParameter
			Get
				If _ValDescontoCusta_prc_W Is Nothing Then
					_ValDescontoCusta_prc_W = TearOff.ValDescontoCusta_prc
				End If
				Return _ValDescontoCusta_prc_W
			End Get
		End Property
		
		Private _CapDescontoCusta_prc_W As WhereParameter = Nothing
        Public ReadOnly Property CapDescontoCusta_prc() As WhereParameter
			Get
				If _CapDescontoCusta_prc_W Is Nothing Then
					_CapDescontoCusta_prc_W = TearOff.CapDescontoCusta_prc
				End If
				Return _CapDescontoCusta_prc_W
			End Get
		End Property
		
		Private _ValDescontoImposto_prc_W As WhereParameter = Nothing
        Public ReadOnly Property ValDescontoImposto_prc() As WhereParameter
			Get
				If _ValDescontoImposto_prc_W Is Nothing Then
					_ValDescontoImposto_prc_W = TearOff.ValDescontoImposto_prc
				End If
				Return _ValDescontoImposto_prc_W
			End Get
		End Property
		
		Private _TotParcGrupo_prc_W As WhereParameter = Nothing
        Public ReadOnly Property TotParcGrupo_prc() As WhereParameter
			Get
				If _TotParcGrupo_prc_W Is Nothing Then
					_TotParcGrupo_prc_W = TearOff.TotParcGrupo_prc
				End If
				Return _TotParcGrupo_prc_W
			End Get
		End Property
		
		Private _DataCad_Prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' DataCad_Prc follows the same rule. The first read decides which WhereParameter this
        ''' WhereClause uses for the column from then on.
        ''' </summary>
        Public ReadOnly Property DataCad_Prc() As WhereParameter
			Get
				If _DataCad_Prc_W Is Nothing Then
					_DataCad_Prc_W = TearOff.DataCad_Prc
				End If
				Return _DataCad_Prc_W
			End Get
		End Property
		
		Private _DtJurosComJuros_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property DtJurosComJuros_Prc() As WhereParameter
			Get
				If _DtJurosComJuros_Prc_W Is Nothing Then
					_DtJurosComJuros_Prc_W = TearOff.DtJurosComJuros_Prc
				End If
				Return _DtJurosComJuros_Prc_W
			End Get
		End Property
		
		Private _Obs_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property Obs_Prc() As WhereParameter
			Get
				If _Obs_Prc_W Is Nothing Then
					_Obs_Prc_W = TearOff.Obs_Prc
				End If
				Return _Obs_Prc_W
			End Get
		End Property
		
		Private _DataIniPeriodoAluguel_prc_W As WhereParameter = Nothing
        Public ReadOnly Property DataIniPeriodoAluguel_prc() As WhereParameter
			Get
				If _DataIniPeriodoAluguel_prc_W Is Nothing Then
					_DataIniPeriodoAluguel_prc_W = TearOff.DataIniPeriodoAluguel_prc
				End If
				Return _DataIniPeriodoAluguel_prc_W
			End Get
		End Property
		
		Private _CapRepasse_Prc_W As WhereParameter = Nothing
        Public ReadOnly Property CapRepasse_Prc() As WhereParameter
			Get
				If _CapRepasse_Prc_W Is Nothing Then
					_CapRepasse_Prc_W = TearOff.CapRepasse_Prc
				End If
				Return _CapRepasse_Prc_W
			End Get
		End Property
		
		Private _NumeroBanco_prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The getter performs no database access. It only moves an object reference from the
        ''' tear-off into the local cache.
        ''' </summary>
        Public ReadOnly Property NumeroBanco_prc() As WhereParameter
			Get
				If _NumeroBanco_prc_W Is Nothing Then
					_NumeroBanco_prc_W = TearOff.NumeroBanco_prc
				End If
				Return _NumeroBanco_prc_W
			End Get
		End Property
		
		Private _ContaBanco_prc_W As WhereParameter = Nothing
        Public ReadOnly Property ContaBanco_prc() As WhereParameter
			Get
				If _ContaBanco_prc_W Is Nothing Then
					_ContaBanco_prc_W = TearOff.ContaBanco_prc
				End If
				Return _ContaBanco_prc_W
			End Get
		End Property
		
		Private _NumPcb_prc_W As WhereParameter = Nothing
        Public ReadOnly Property NumPcb_prc() As WhereParameter
			Get
				If _NumPcb_prc_W Is Nothing Then
					_NumPcb_prc_W = TearOff.NumPcb_prc
				End If
				Return _NumPcb_prc_W
			End Get
		End Property
		
		Private _DataSegJuros_prc_W As WhereParameter = Nothing
        Public ReadOnly Property DataSegJuros_prc() As WhereParameter
			Get
				If _DataSegJuros_prc_W Is Nothing Then
					_DataSegJuros_prc_W = TearOff.DataSegJuros_prc
				End If
				Return _DataSegJuros_prc_W
			End Get
		End Property
		
		Private _PorcSegJuros_prc_W As WhereParameter = Nothing
        Public ReadOnly Property PorcSegJuros_prc() As WhereParameter
			Get
				If _PorcSegJuros_prc_W Is Nothing Then
					_PorcSegJuros_prc_W = TearOff.PorcSegJuros_prc
				End If
				Return _PorcSegJuros_prc_W
			End Get
		End Property
		
		Private _CarenciaAtraso_prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Reading CarenciaAtraso_prc before or after any other property gives the same result,
        ''' because the shared tear-off is created by whichever property is read first.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_prc() As WhereParameter
			Get
				If _CarenciaAtraso_prc_W Is Nothing Then
					_CarenciaAtraso_prc_W = TearOff.CarenciaAtraso_prc
				End If
				Return _CarenciaAtraso_prc_W
			End Get
		End Property
		
		Private _CarenciaAtrasoCorrecao_prc_W As WhereParameter = Nothing
        Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As WhereParameter
			Get
				If _CarenciaAtrasoCorrecao_prc_W Is Nothing Then
					_CarenciaAtrasoCorrecao_prc_W = TearOff.CarenciaAtrasoCorrecao_prc
				End If
				Return _CarenciaAtrasoCorrecao_prc_W
			End Get
		End Property
		
		Private _CobrarJurosProRata_prc_W As WhereParameter = Nothing
        Public ReadOnly Property CobrarJurosProRata_prc() As WhereParameter
			Get
				If _CobrarJurosProRata_prc_W Is Nothing Then
					_CobrarJurosProRata_prc_W = TearOff.CobrarJurosProRata_prc
				End If
				Return _CobrarJurosProRata_prc_W
			End Get
		End Property
		
		Private _TipoSeguro_prc_W As WhereParameter = Nothing
        Public ReadOnly Property TipoSeguro_prc() As WhereParameter
			Get
				If _TipoSeguro_prc_W Is Nothing Then
					_TipoSeguro_prc_W = TearOff.TipoSeguro_prc
				End If
				Return _TipoSeguro_prc_W
			End Get
		End Property
		
		Private _CobrarJurosProRataPrimeiroMes_prc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The final lazy accessor follows the identical pattern: the test against Nothing, a
        ''' single pull from TearOff, then Return of the cached field.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As WhereParameter
			Get
				If _CobrarJurosProRataPrimeiroMes_prc_W Is Nothing Then
					_CobrarJurosProRataPrimeiroMes_prc_W = TearOff.CobrarJurosProRataPrimeiroMes_prc
				End If
				Return _CobrarJurosProRataPrimeiroMes_prc_W
			End Get
		End Property
		
		Private _CapDescontoCondicional_prc_W As WhereParameter = Nothing
		
		Private _NumMdrPreferencial_prc_W As WhereParameter = Nothing
		
	
        ''' <summary>
        ''' Only stores the entity. The tear-off and all column parameters are deferred until a
        ''' property is read, so constructing a WhereClause allocates nothing else.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Set once by the constructor and never reassigned in this class. A Nothing argument is
        ''' stored as is, because the constructor performs no check.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

#End Region	

#Region "MyEnum's"

#End Region	

#Region "MyFields"

    Partial Private Class MyFields
        ''' <summary>
        ''' Exposes the ADO Field reference for CarenciaAtrasoCorrecao_prc. The getter returns
        ''' whatever was last assigned, or Nothing if nothing has been assigned yet.
        ''' </summary>
        Public Property CarenciaAtrasoCorrecao_prc() As UAUADODB.Field
            Get
                Return _CarenciaAtrasoCorrecao_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' The setter stores the value without validation, so assigning Nothing clears the
                ' reference and assigning again replaces the previous Field.
                _CarenciaAtrasoCorrecao_prc = value
            End Set
        End Property
        Public Property CobrarJurosProRata_prc() As UAUADODB.Field
            Get
                Return _CobrarJurosProRata_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarJurosProRata_prc = value
            End Set
        End Property
        ''' <summary>
        ''' Same passthrough shape as the other MyFields members: no conversion, caching or lazy
        ''' creation, just the backing field.
        ''' </summary>
        Public Property TipoSeguro_prc() As UAUADODB.Field
            Get
                Return _TipoSeguro_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoSeguro_prc = value
            End Set
        End Property
        Public Property CobrarJurosProRataPrimeiroMes_prc() As UAUADODB.Field
            Get
                Return _CobrarJurosProRataPrimeiroMes_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarJurosProRataPrimeiroMes_prc = value
            End Set
        End Property
        ''' <summary>
        ''' The Field for CapDescontoCondicional_prc is readable and writable here even though
        ''' WhereClause exposes no property for that column.
        ''' </summary>
        Public Property CapDescontoCondicional_prc() As UAUADODB.Field
            Get
                Return _CapDescontoCondicional_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDescontoCondicional_prc = value
            End Set
        End Property
        ''' <summary>
        ''' The last MyFields accessor is a direct read and write of _NumMdrPreferencial_prc. Any
        ''' value set here is returned unchanged by the next Get.
        ''' </summary>
        Public Property NumMdrPreferencial_prc() As UAUADODB.Field
            Get
                Return _NumMdrPreferencial_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumMdrPreferencial_prc = value
            End Set
        End Property
    End Class

#End Region

End Class
