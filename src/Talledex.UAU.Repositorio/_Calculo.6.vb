' Part of an entity class for a calculation record: it keeps one Field slot per column and hands
' out per-column WhereParameter objects for building query filters. MyFields is a plain holder
' whose properties only store and return a Field, with no defaults and no checks. WhereClause is
' created around a BusinessEntity and lazily builds a single TearOffWhereParameter tied to itself.
' Each column getter fetches its parameter from that tear-off once and then caches it, so repeated
' reads return the same object. No call order is required, because the first column getter read
' also builds the tear-off on demand.
Option Compare Binary
Option Explicit On
Option Strict On

Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Calculo
	Inherits SqlClientEntity

#Region "MyFields"
	''' <summary>
	''' Holds one Field per column of the calculation record. Each property stores and returns
	''' whatever is assigned without any check, so a property reads as Nothing until it is set.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' The getter hands back the stored reference as is, so two reads with no Set in between
		''' return the same Field, and assigning Nothing empties the slot again.
		''' </summary>
		Public Property NumCapRH_Cal() As Field
			Get
				Return Me._NumCapRH_Cal
			End Get
			Set(ByVal value As Field)
				Me._NumCapRH_Cal = value
			End Set
		End Property
		''' <summary>
		''' DataFolha_Cal, like every property in this class, is not linked to the others, so
		''' setting it does not change NumCapRH_Cal or any other slot.
		''' </summary>
		Public Property DataFolha_Cal() As Field
			Get
				Return Me._DataFolha_Cal
			End Get
			Set(ByVal value As Field)
				Me._DataFolha_Cal = value
			End Set
		End Property
		Public Property NumFunc_Cal() As Field
			Get
				Return Me._NumFunc_Cal
			End Get
			Set(ByVal value As Field)
				Me._NumFunc_Cal = value
			End Set
		End Property
		Public Property QtdeHora_Cal() As Field
			Get
				Return Me._QtdeHora_Cal
			End Get
			Set(ByVal value As Field)
				Me._QtdeHora_Cal = value
			End Set
		End Property
		''' <summary>
		''' ValProvento_Cal, ValDesconto_Cal and ValLiquido_Cal are three independent slots. Nothing
		''' here derives one from the others, so any relation between their values has to be kept by
		''' the code that fills them.
		''' </summary>
		Public Property ValProvento_Cal() As Field
			Get
				Return Me._ValProvento_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValProvento_Cal = value
			End Set
		End Property
		Public Property ValDesconto_Cal() As Field
			Get
				Return Me._ValDesconto_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValDesconto_Cal = value
			End Set
		End Property
		Public Property ValLiquido_Cal() As Field
			Get
				Return Me._ValLiquido_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValLiquido_Cal = value
			End Set
		End Property
		Public Property ValFgts_Cal() As Field
			Get
				Return Me._ValFgts_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValFgts_Cal = value
			End Set
		End Property
		''' <summary>
		''' ValTribFgts_Cal and the ValTribFgtsD_Cal slot further down are stored separately, so a
		''' change to one is not seen through the other.
		''' </summary>
		Public Property ValTribFgts_Cal() As Field
			Get
				Return Me._ValTribFgts_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValTribFgts_Cal = value
			End Set
		End Property
		''' <summary>
		''' The Inss values use three names, ValTribInss_Cal, ValTribInssF_Cal and ValTribInssD_Cal,
		''' and each has its own backing field.
		''' </summary>
		Public Property ValTribInss_Cal() As Field
			Get
				Return Me._ValTribInss_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValTribInss_Cal = value
			End Set
		End Property
		Public Property ValTribIrrf_Cal() As Field
			Get
				Return Me._ValTribIrrf_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValTribIrrf_Cal = value
			End Set
		End Property
		''' <summary>
		''' ValTribIrrfF_Cal is a different property from ValTribIrrf_Cal. A name that differs by
		''' one letter still maps to its own field, so check the exact name when wiring a column.
		''' </summary>
		Public Property ValTribIrrfF_Cal() As Field
			Get
				Return Me._ValTribIrrfF_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValTribIrrfF_Cal = value
			End Set
		End Property
		Public Property ValTribInssF_Cal() As Field
			Get
				Return Me._ValTribInssF_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValTribInssF_Cal = value
			End Set
		End Property
		Public Property ValTribInssD_Cal() As Field
			Get
				Return Me._ValTribInssD_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValTribInssD_Cal = value
			End Set
		End Property
		Public Property ValTribIrrfD_Cal() As Field
			Get
				Return Me._ValTribIrrfD_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValTribIrrfD_Cal = value
			End Set
		End Property
		Public Property ValTribFgtsD_Cal() As Field
			Get
				Return Me._ValTribFgtsD_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValTribFgtsD_Cal = value
			End Set
		End Property
		Public Property CodSitF_Cal() As Field
			Get
				Return Me._CodSitF_Cal
			End Get
			Set(ByVal value As Field)
				Me._CodSitF_Cal = value
			End Set
		End Property
		Public Property NumCotaSalFam_Cal() As Field
			Get
				Return Me._NumCotaSalFam_Cal
			End Get
			Set(ByVal value As Field)
				Me._NumCotaSalFam_Cal = value
			End Set
		End Property
		Public Property NumFalta_Cal() As Field
			Get
				Return Me._NumFalta_Cal
			End Get
			Set(ByVal value As Field)
				Me._NumFalta_Cal = value
			End Set
		End Property
		''' <summary>
		''' PorcAliqIrrf_Cal holds a Field like the rest. The property type carries no range, so no
		''' bound on the value is enforced here.
		''' </summary>
		Public Property PorcAliqIrrf_Cal() As Field
			Get
				Return Me._PorcAliqIrrf_Cal
			End Get
			Set(ByVal value As Field)
				Me._PorcAliqIrrf_Cal = value
			End Set
		End Property
		Public Property ValDepIrrf_Cal() As Field
			Get
				Return Me._ValDepIrrf_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValDepIrrf_Cal = value
			End Set
		End Property
		Public Property ValDespMedIrrf_Cal() As Field
			Get
				Return Me._ValDespMedIrrf_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValDespMedIrrf_Cal = value
			End Set
		End Property
		Public Property QtdeHExtra_Cal() As Field
			Get
				Return Me._QtdeHExtra_Cal
			End Get
			Set(ByVal value As Field)
				Me._QtdeHExtra_Cal = value
			End Set
		End Property
		Public Property ValRemuneracao_Cal() As Field
			Get
				Return Me._ValRemuneracao_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValRemuneracao_Cal = value
			End Set
		End Property
		''' <summary>
		''' UsrCad_Cal and DataCad_Cal get no default in this class, so if a Field is wanted at
		''' creation time it has to be assigned from outside.
		''' </summary>
		Public Property UsrCad_Cal() As Field
			Get
				Return Me._UsrCad_Cal
			End Get
			Set(ByVal value As Field)
				Me._UsrCad_Cal = value
			End Set
		End Property
		Public Property DataCad_Cal() As Field
			Get
				Return Me._DataCad_Cal
			End Get
			Set(ByVal value As Field)
				Me._DataCad_Cal = value
			End Set
		End Property
		Public Property Empresa_Cal() As Field
			Get
				Return Me._Empresa_Cal
			End Get
			Set(ByVal value As Field)
				Me._Empresa_Cal = value
			End Set
		End Property
		Public Property Obra_Cal() As Field
			Get
				Return Me._Obra_Cal
			End Get
			Set(ByVal value As Field)
				Me._Obra_Cal = value
			End Set
		End Property
		Public Property ValBruto_Cal() As Field
			Get
				Return Me._ValBruto_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValBruto_Cal = value
			End Set
		End Property
		Public Property CEIObra_Cal() As Field
			Get
				Return Me._CEIObra_Cal
			End Get
			Set(ByVal value As Field)
				Me._CEIObra_Cal = value
			End Set
		End Property
		Public Property QtdeRemuneracao_Cal() As Field
			Get
				Return Me._QtdeRemuneracao_Cal
			End Get
			Set(ByVal value As Field)
				Me._QtdeRemuneracao_Cal = value
			End Set
		End Property
		Public Property PorcAliqInss_Cal() As Field
			Get
				Return Me._PorcAliqInss_Cal
			End Get
			Set(ByVal value As Field)
				Me._PorcAliqInss_Cal = value
			End Set
		End Property
		''' <summary>
		''' NumProc_Cal, EmpresaProc_Cal and ObraProc_Cal are separate from NumCapRH_Cal,
		''' Empresa_Cal and Obra_Cal, so filling one set does not fill the other.
		''' </summary>
		Public Property NumProc_Cal() As Field
			Get
				Return Me._NumProc_Cal
			End Get
			Set(ByVal value As Field)
				Me._NumProc_Cal = value
			End Set
		End Property
		Public Property LancManual_Cal() As Field
			Get
				Return Me._LancManual_Cal
			End Get
			Set(ByVal value As Field)
				Me._LancManual_Cal = value
			End Set
		End Property
		Public Property EmpresaProc_Cal() As Field
			Get
				Return Me._EmpresaProc_Cal
			End Get
			Set(ByVal value As Field)
				Me._EmpresaProc_Cal = value
			End Set
		End Property
		Public Property ObraProc_Cal() As Field
			Get
				Return Me._ObraProc_Cal
			End Get
			Set(ByVal value As Field)
				Me._ObraProc_Cal = value
			End Set
		End Property
		Public Property DataPgto_Cal() As Field
			Get
				Return Me._DataPgto_Cal
			End Get
			Set(ByVal value As Field)
				Me._DataPgto_Cal = value
			End Set
		End Property
		Public Property ValProvRemuneracao_Cal() As Field
			Get
				Return Me._ValProvRemuneracao_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValProvRemuneracao_Cal = value
			End Set
		End Property
		Public Property ValDescRemuneracao_Cal() As Field
			Get
				Return Me._ValDescRemuneracao_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValDescRemuneracao_Cal = value
			End Set
		End Property
		''' <summary>
		''' ValFgtsD_Cal has its own backing field, apart from ValFgts_Cal, and the two never share
		''' a value through this class.
		''' </summary>
		Public Property ValFgtsD_Cal() As Field
			Get
				Return Me._ValFgtsD_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValFgtsD_Cal = value
			End Set
		End Property
		Public Property CAP_Cal() As Field
			Get
				Return Me._CAP_Cal
			End Get
			Set(ByVal value As Field)
				Me._CAP_Cal = value
			End Set
		End Property
		Public Property DataPrevistaPgto_Cal() As Field
			Get
				Return Me._DataPrevistaPgto_Cal
			End Get
			Set(ByVal value As Field)
				Me._DataPrevistaPgto_Cal = value
			End Set
		End Property
		Public Property ValSalBase_Cal() As Field
			Get
				Return Me._ValSalBase_Cal
			End Get
			Set(ByVal value As Field)
				Me._ValSalBase_Cal = value
			End Set
		End Property
		Public Property CodCargo_Cal() As Field
			Get
				Return Me._CodCargo_Cal
			End Get
			Set(ByVal value As Field)
				Me._CodCargo_Cal = value
			End Set
		End Property
		Public Property CodDep_Cal() As Field
			Get
				Return Me._CodDep_Cal
			End Get
			Set(ByVal value As Field)
				Me._CodDep_Cal = value
			End Set
		End Property
		Public Property Reintegrado_Cal() As Field
			Get
				Return Me._Reintegrado_Cal
			End Get
			Set(ByVal value As Field)
				Me._Reintegrado_Cal = value
			End Set
		End Property
		''' <summary>
		''' BaseBrutaIRRF_Cal and BaseBrutaIRRFDifFerias_Cal are independent, and so are the two
		''' VlrDedIRRFPensao slots. A value in the base slot is not copied to its DifFerias partner.
		''' </summary>
		Public Property BaseBrutaIRRF_Cal() As Field
			Get
				Return Me._BaseBrutaIRRF_Cal
			End Get
			Set(ByVal value As Field)
				Me._BaseBrutaIRRF_Cal = value
			End Set
		End Property
		Public Property VlrDedIRRFPensao_Cal() As Field
			Get
				Return Me._VlrDedIRRFPensao_Cal
			End Get
			Set(ByVal value As Field)
				Me._VlrDedIRRFPensao_Cal = value
			End Set
		End Property
		Public Property IndicaCalculoIRRF_Cal() As Field
			Get
				Return Me._IndicaCalculoIRRF_Cal
			End Get
			Set(ByVal value As Field)
				Me._IndicaCalculoIRRF_Cal = value
			End Set
		End Property
		Public Property BaseBrutaIRRFDifFerias_Cal() As Field
			Get
				Return Me._BaseBrutaIRRFDifFerias_Cal
			End Get
			Set(ByVal value As Field)
				Me._BaseBrutaIRRFDifFerias_Cal = value
			End Set
		End Property
		''' <summary>
		''' To add a column, write another Get/Set pair of this shape and a matching backing field
		''' in the list below.
		''' </summary>
		Public Property VlrDedIRRFPensaoDifFerias_Cal() As Field
			Get
				Return Me._VlrDedIRRFPensaoDifFerias_Cal
			End Get
			Set(ByVal value As Field)
				Me._VlrDedIRRFPensaoDifFerias_Cal = value
			End Set
		End Property

		''' <summary>
		''' Backing fields for the properties above. Nothing in this class gives them a value,
		''' so each starts as Nothing.
		''' </summary>
		Private _NumCapRH_Cal As Field
		''' <summary>
		''' Each backing field is private and reached only through the property with the same name
		''' minus the leading underscore, so a rename must change both sides together or the
		''' property no longer compiles.
		''' </summary>
		Private _DataFolha_Cal As Field
		Private _NumFunc_Cal As Field
		Private _QtdeHora_Cal As Field
		Private _ValProvento_Cal As Field
		Private _ValDesconto_Cal As Field
		Private _ValLiquido_Cal As Field
		Private _ValFgts_Cal As Field
		Private _ValTribFgts_Cal As Field
		Private _ValTribInss_Cal As Field
		Private _ValTribIrrf_Cal As Field
		Private _ValTribIrrfF_Cal As Field
		Private _ValTribInssF_Cal As Field
		Private _ValTribInssD_Cal As Field
		Private _ValTribIrrfD_Cal As Field
		Private _ValTribFgtsD_Cal As Field
		Private _CodSitF_Cal As Field
		Private _NumCotaSalFam_Cal As Field
		Private _NumFalta_Cal As Field
		Private _PorcAliqIrrf_Cal As Field
		Private _ValDepIrrf_Cal As Field
		Private _ValDespMedIrrf_Cal As Field
		Private _QtdeHExtra_Cal As Field
		Private _ValRemuneracao_Cal As Field
		Private _UsrCad_Cal As Field
		Private _DataCad_Cal As Field
		Private _Empresa_Cal As Field
		Private _Obra_Cal As Field
		Private _ValBruto_Cal As Field
		Private _CEIObra_Cal As Field
		Private _QtdeRemuneracao_Cal As Field
		Private _PorcAliqInss_Cal As Field
		Private _NumProc_Cal As Field
		Private _LancManual_Cal As Field
		Private _EmpresaProc_Cal As Field
		Private _ObraProc_Cal As Field
		Private _DataPgto_Cal As Field
		Private _ValProvRemuneracao_Cal As Field
		Private _ValDescRemuneracao_Cal As Field
		Private _ValFgtsD_Cal As Field
		Private _CAP_Cal As Field
		Private _DataPrevistaPgto_Cal As Field
		Private _ValSalBase_Cal As Field
		Private _CodCargo_Cal As Field
		Private _CodDep_Cal As Field
		Private _Reintegrado_Cal As Field
		Private _BaseBrutaIRRF_Cal As Field
		Private _VlrDedIRRFPensao_Cal As Field
		Private _IndicaCalculoIRRF_Cal As Field
		Private _BaseBrutaIRRFDifFerias_Cal As Field
		Private _VlrDedIRRFPensaoDifFerias_Cal As Field

	End Class

#End Region

#Region " WhereClause "
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' Stores the owning entity as given. There is no check here, so Nothing is accepted
		''' and kept in _entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Source of the per-column parameters. The column getters read from it only while
		''' their own cached field is still Nothing, so creating a WhereClause does not build
		''' it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Built on first use and then reused for the life of this clause, so every
				' column parameter below comes from one TearOffWhereParameter bound to this
				' instance.
				If _tearOff Is Nothing Then
					' Passing Me ties the tear-off to this clause rather than to the entity. Two
					' WhereClause objects built for the same entity therefore get separate
					' TearOffWhereParameter objects and separate column parameters.
					_tearOff = New TearOffWhereParameter(Me)
				End If

				' Nothing in this class resets _tearOff, so once it is built the same object is
				' returned for the rest of this clause's life.
				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumCapRH_Cal() As WhereParameter
			Get
				' The first value read from TearOff is kept in this field, so every later read
				' returns that same WhereParameter and conditions set on it stay with this
				' clause. If TearOff gives back Nothing, the field stays Nothing and the next
				' read asks TearOff again.
				If _NumCapRH_Cal_W Is Nothing Then
					_NumCapRH_Cal_W = TearOff.NumCapRH_Cal
				End If
				Return _NumCapRH_Cal_W
			End Get
		End Property

		''' <summary>
		''' Follows the same caching rule as NumCapRH_Cal: one WhereParameter per clause
		''' instance for this column, fetched from TearOff once.
		''' </summary>
		Public ReadOnly Property DataFolha_Cal() As WhereParameter
			Get
				If _DataFolha_Cal_W Is Nothing Then
					' Reading TearOff here builds the tear-off if no other column getter has read
					' it yet, so the first column read on a fresh clause also creates _tearOff.
					_DataFolha_Cal_W = TearOff.DataFolha_Cal
				End If
				Return _DataFolha_Cal_W
			End Get
		End Property

		''' <summary>
		''' Each column has its own cache field, so reading NumFunc_Cal fills only _NumFunc_Cal_W
		''' and leaves the caches of other columns as they were.
		''' </summary>
		Public ReadOnly Property NumFunc_Cal() As WhereParameter
			Get
				If _NumFunc_Cal_W Is Nothing Then
					_NumFunc_Cal_W = TearOff.NumFunc_Cal
				End If
				Return _NumFunc_Cal_W
			End Get
		End Property

		''' <summary>
		''' QtdeHora_Cal follows the same lazy rule as the getters above, so after the first read a
		''' later read costs only the Nothing check.
		''' </summary>
		Public ReadOnly Property QtdeHora_Cal() As WhereParameter
			Get
				If _QtdeHora_Cal_W Is Nothing Then
					_QtdeHora_Cal_W = TearOff.QtdeHora_Cal
				End If
				Return _QtdeHora_Cal_W
			End Get
		End Property

		''' <summary>
		''' ValProvento_Cal and ValDesconto_Cal are cached separately, so conditions placed on one
		''' parameter are held on a different object from the other's.
		''' </summary>
		Public ReadOnly Property ValProvento_Cal() As WhereParameter
			Get
				If _ValProvento_Cal_W Is Nothing Then
					_ValProvento_Cal_W = TearOff.ValProvento_Cal
				End If
				Return _ValProvento_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValDesconto_Cal() As WhereParameter
			Get
				If _ValDesconto_Cal_W Is Nothing Then
					_ValDesconto_Cal_W = TearOff.ValDesconto_Cal
				End If
				Return _ValDesconto_Cal_W
			End Get
		End Property

		''' <summary>
		''' ValLiquido_Cal repeats the pattern. When adding a column getter, point it at the
		''' matching _W field, because if two getters shared one field, both columns would return
		''' the same WhereParameter.
		''' </summary>
		Public ReadOnly Property ValLiquido_Cal() As WhereParameter
			Get
				If _ValLiquido_Cal_W Is Nothing Then
					_ValLiquido_Cal_W = TearOff.ValLiquido_Cal
				End If
				Return _ValLiquido_Cal_W
			End Get
		End Property

		''' <summary>
		''' Each field caches the parameter for one column and starts as Nothing. A value other
		''' than Nothing means that column's parameter has already been filled for this clause.
		''' </summary>
		Private _NumCapRH_Cal_W As WhereParameter = Nothing
		Private _DataFolha_Cal_W As WhereParameter = Nothing
		Private _NumFunc_Cal_W As WhereParameter = Nothing
		Private _QtdeHora_Cal_W As WhereParameter = Nothing
		Private _ValProvento_Cal_W As WhereParameter = Nothing
		Private _ValDesconto_Cal_W As WhereParameter = Nothing
		Private _ValLiquido_Cal_W As WhereParameter = Nothing
		''' <summary>
		''' The cache fields follow the order of the MyFields properties, and each is named after
		''' its column with _W appended.
		''' </summary>
		Private _ValFgts_Cal_W As WhereParameter = Nothing
		Private _ValTribFgts_Cal_W As WhereParameter = Nothing
		Private _ValTribInss_Cal_W As WhereParameter = Nothing
		Private _ValTribIrrf_Cal_W As WhereParameter = Nothing
		Private _ValTribIrrfF_Cal_W As WhereParameter = Nothing
		Private _ValTribInssF_Cal_W As WhereParameter = Nothing
		Private _ValTribInssD_Cal_W As WhereParameter = Nothing
		Private _ValTribIrrfD_Cal_W As WhereParameter = Nothing
		Private _ValTribFgtsD_Cal_W As WhereParameter = Nothing
		Private _CodSitF_Cal_W As WhereParameter = Nothing
		Private _NumCotaSalFam_Cal_W As WhereParameter = Nothing
		Private _NumFalta_Cal_W As WhereParameter = Nothing
		Private _PorcAliqIrrf_Cal_W As WhereParameter = Nothing
		Private _ValDepIrrf_Cal_W As WhereParameter = Nothing
		Private _ValDespMedIrrf_Cal_W As WhereParameter = Nothing
		Private _QtdeHExtra_Cal_W As WhereParameter = Nothing
		Private _ValRemuneracao_Cal_W As WhereParameter = Nothing
		Private _UsrCad_Cal_W As WhereParameter = Nothing
		Private _DataCad_Cal_W As WhereParameter = Nothing
		Private _Empresa_Cal_W As WhereParameter = Nothing
		Private _Obra_Cal_W As WhereParameter = Nothing
		Private _ValBruto_Cal_W As WhereParameter = Nothing
		Private _CEIObra_Cal_W As WhereParameter = Nothing
		Private _QtdeRemuneracao_Cal_W As WhereParameter = Nothing
		Private _PorcAliqInss_Cal_W As WhereParameter = Nothing
		Private _NumProc_Cal_W As WhereParameter = Nothing
		Private _LancManual_Cal_W As WhereParameter = Nothing
		Private _EmpresaProc_Cal_W As WhereParameter = Nothing
		Private _ObraProc_Cal_W As WhereParameter = Nothing
		Private _DataPgto_Cal_W As WhereParameter = Nothing
		Private _ValProvRemuneracao_Cal_W As WhereParameter = Nothing
		Private _ValDescRemuneracao_Cal_W As WhereParameter = Nothing
		Private _ValFgtsD_Cal_W As WhereParameter = Nothing
		Private _CAP_Cal_W As WhereParameter = Nothing
		Private _DataPrevistaPgto_Cal_W As WhereParameter = Nothing
		Private _ValSalBase_Cal_W As WhereParameter = Nothing
		Private _CodCargo_Cal_W As WhereParameter = Nothing
		Private _CodDep_Cal_W As WhereParameter = Nothing
		Private _Reintegrado_Cal_W As WhereParameter = Nothing
		Private _BaseBrutaIRRF_Cal_W As WhereParameter = Nothing
		Private _VlrDedIRRFPensao_Cal_W As WhereParameter = Nothing
		Private _IndicaCalculoIRRF_Cal_W As WhereParameter = Nothing
		Private _BaseBrutaIRRFDifFerias_Cal_W As WhereParameter = Nothing
		Private _VlrDedIRRFPensaoDifFerias_Cal_W As WhereParameter = Nothing

		''' <summary>
		''' The entity this clause was created for, set by the constructor and not changed
		''' elsewhere in this class.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class

#End Region

End Class
