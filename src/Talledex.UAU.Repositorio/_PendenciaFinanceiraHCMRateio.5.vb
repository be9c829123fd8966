' Describes one table's columns for an entity that derives from SqlClientEntity. ColumnNames keeps
' each column name as a string constant, and MyFields has one Field property per column under the
' same names. WhereClause hands out one WhereParameter per column for building query filters. It
' fetches each parameter from a single TearOffWhereParameter that it creates on first use, then
' caches both the tear-off and each parameter in private fields. Repeated reads on the same
' WhereClause therefore return the same objects, so conditions set on a parameter stay with that
' WhereClause.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _PendenciaFinanceiraHCMRateio
    Inherits SqlClientEntity


#Region "ColumnNames Class"

    ''' <summary>
    ''' Enumerates the column names.
    ''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class ColumnNames
	
	    ''' <summary>
	    ''' Each constant's value is the same text as its name, so code can pass these constants
	    ''' wherever a column name string is expected. Changing a value here changes the column name
	    ''' used, while callers that refer to the constant by name keep compiling unchanged.
	    ''' </summary>
	    Public Const Num_pfhr As String = "Num_pfhr"
	    Public Const NumPfh_pfhr As String = "NumPfh_pfhr"
	    Public Const DhiPen_pfhr As String = "DhiPen_pfhr"
	    Public Const TipTit_pfhr As String = "TipTit_pfhr"
	    Public Const CodFor_pfhr As String = "CodFor_pfhr"
	    Public Const CodRat_pfhr As String = "CodRat_pfhr"
	    Public Const CodCcu_pfhr As String = "CodCcu_pfhr"
	    Public Const CodPrj_pfhr As String = "CodPrj_pfhr"
	    Public Const CodFas_pfhr As String = "CodFas_pfhr"
	    Public Const CodRed_pfhr As String = "CodRed_pfhr"
	    Public Const CtaFin_pfhr As String = "CtaFin_pfhr"
	    Public Const TipTis_pfhr As String = "TipTis_pfhr"
	    Public Const CodCif_pfhr As String = "CodCif_pfhr"
	    Public Const CodTrs_pfhr As String = "CodTrs_pfhr"
	    Public Const SerNfi_pfhr As String = "SerNfi_pfhr"
	    Public Const VncTit_pfhr As String = "VncTit_pfhr"
	    Public Const TipCol_pfhr As String = "TipCol_pfhr"
	    Public Const NumCad_pfhr As String = "NumCad_pfhr"
	    Public Const CodCal_pfhr As String = "CodCal_pfhr"
	    Public Const IniPer_pfhr As String = "IniPer_pfhr"
	    Public Const IniFer_pfhr As String = "IniFer_pfhr"
	    Public Const DatDem_pfhr As String = "DatDem_pfhr"
	    Public Const CodDep_pfhr As String = "CodDep_pfhr"
	    Public Const CodSin_pfhr As String = "CodSin_pfhr"
	    Public Const RatGps_pfhr As String = "RatGps_pfhr"
	    Public Const StsOpr_pfhr As String = "StsOpr_pfhr"
	    Public Const TipAgr_pfhr As String = "TipAgr_pfhr"
	    Public Const CodNtg_pfhr As String = "CodNtg_pfhr"
	    Public Const ValRat_pfhr As String = "ValRat_pfhr"
	    Public Const NumTit_pfhr As String = "NumTit_pfhr"
	    Public Const OriGps_pfhr As String = "OriGps_pfhr"
	    Public Const CodOem_pfhr As String = "CodOem_pfhr"
	    Public Const DatEnt_pfhr As String = "DatEnt_pfhr"
	    Public Const DatEmi_pfhr As String = "DatEmi_pfhr"
	    Public Const ModPag_pfhr As String = "ModPag_pfhr"
	    Public Const FilSap_pfhr As String = "FilSap_pfhr"
	    Public Const TipCif_pfhr As String = "TipCif_pfhr"
	    Public Const CodUsu_pfhr As String = "CodUsu_pfhr"
	    Public Const UsrCad_pfhr As String = "UsrCad_pfhr"
	    Public Const DtCad_pfhr As String = "DtCad_pfhr"
	    Public Const Status_pfhr As String = "Status_pfhr"
	    Public Const LogErros_pfhr As String = "LogErros_pfhr"
	    Public Const Anexos_pfhr As String = "Anexos_pfhr"
End Class

#End Region
	
#Region "MyFields Class"

    ''' <summary>
    ''' Private to the enclosing class, so only that class can create or read it. Its 43 properties
    ''' match the 43 constants in ColumnNames one for one, by name and in the same order.
    ''' </summary>
    Private class MyFields
		
	    ''' <summary>
	    ''' Nothing in this class assigns these properties, so each one reads as Nothing until code
	    ''' elsewhere in the enclosing class sets it.
	    ''' </summary>
	    Public Property Num_pfhr As Field
        Public Property NumPfh_pfhr As Field
        Public Property DhiPen_pfhr As Field
        Public Property TipTit_pfhr As Field
        Public Property CodFor_pfhr As Field
        Public Property CodRat_pfhr As Field
        Public Property CodCcu_pfhr As Field
        Public Property CodPrj_pfhr As Field
        Public Property CodFas_pfhr As Field
        Public Property CodRed_pfhr As Field
        Public Property CtaFin_pfhr As Field
        Public Property TipTis_pfhr As Field
        Public Property CodCif_pfhr As Field
        Public Property CodTrs_pfhr As Field
        Public Property SerNfi_pfhr As Field
        Public Property VncTit_pfhr As Field
        Public Property TipCol_pfhr As Field
        Public Property NumCad_pfhr As Field
        Public Property CodCal_pfhr As Field
        Public Property IniPer_pfhr As Field
        Public Property IniFer_pfhr As Field
        Public Property DatDem_pfhr As Field
        Public Property CodDep_pfhr As Field
        Public Property CodSin_pfhr As Field
        Public Property RatGps_pfhr As Field
        Public Property StsOpr_pfhr As Field
        Public Property TipAgr_pfhr As Field
        Public Property CodNtg_pfhr As Field
        Public Property ValRat_pfhr As Field
        Public Property NumTit_pfhr As Field
        Public Property OriGps_pfhr As Field
        Public Property CodOem_pfhr As Field
        Public Property DatEnt_pfhr As Field
        Public Property DatEmi_pfhr As Field
        Public Property ModPag_pfhr As Field
        Public Property FilSap_pfhr As Field
        Public Property TipCif_pfhr As Field
        Public Property CodUsu_pfhr As Field
        Public Property UsrCad_pfhr As Field
        Public Property DtCad_pfhr As Field
        Public Property Status_pfhr As Field
        Public Property LogErros_pfhr As Field
        Public Property Anexos_pfhr As Field
	End Class

#End Region	

#Region "WhereClause Class"

<System.Runtime.InteropServices.ComVisible(False)> _
Partial Public class WhereClause

    ''' <summary>
    ''' Only keeps the entity reference and creates nothing else. The tear-off and every column
    ''' parameter are built later, the first time they are read.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
        Me._entity = entity
    End Sub
		
	''' <summary>
	''' Built on first read, with this WhereClause passed in, and reused after that. Every column
	''' property below gets its parameter through this getter, so all of them share one tear-off per
	''' WhereClause.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If
			
			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until TearOff is first read; that Nothing test is what triggers the creation
	''' in the getter.
	''' </summary>
	Private _tearOff As TearOffWhereParameter

	''' <summary>
	''' Worked trace for two reads of Num_pfhr. On the first read _Num_pfhr_W is Nothing, so the
	''' getter reads TearOff, which creates _tearOff, then stores and returns TearOff.Num_pfhr. On
	''' the second read the field is already set, so the same object comes back without touching
	''' TearOff.
	''' </summary>
	Public ReadOnly Property Num_pfhr() As WhereParameter 
		Get
			If _Num_pfhr_W Is Nothing Then
				' Reading TearOff, not _tearOff, is what guarantees the tear-off exists before its
				' member is used. Reading _tearOff directly on a first access would dereference
				' Nothing.
				_Num_pfhr_W = TearOff.[Num_pfhr]
			End If
			Return _Num_pfhr_W
		End Get
	End Property

	''' <summary>
	''' Same lazy pattern as Num_pfhr, with the cached parameter kept in _NumPfh_pfhr_W and taken
	''' from the tear-off member of the same name.
	''' </summary>
	Public ReadOnly Property NumPfh_pfhr() As WhereParameter 
		Get
			If _NumPfh_pfhr_W Is Nothing Then
				_NumPfh_pfhr_W = TearOff.[NumPfh_pfhr]
			End If
			Return _NumPfh_pfhr_W
		End Get
	End Property

	Public ReadOnly Property DhiPen_pfhr() As WhereParameter 
		Get
			If _DhiPen_pfhr_W Is Nothing Then
				_DhiPen_pfhr_W = TearOff.[DhiPen_pfhr]
			End If
			Return _DhiPen_pfhr_W
		End Get
	End Property

	Public ReadOnly Property TipTit_pfhr() As WhereParameter 
		Get
			If _TipTit_pfhr_W Is Nothing Then
				_TipTit_pfhr_W = TearOff.[TipTit_pfhr]
			End If
			Return _TipTit_pfhr_W
		End Get
	End Property

	''' <summary>
	''' Keeps the lazy pattern. The first read may create the shared tear-off as a side effect if no
	''' other column property has been read yet.
	''' </summary>
	Public ReadOnly Property CodFor_pfhr() As WhereParameter 
		Get
			If _CodFor_pfhr_W Is Nothing Then
				_CodFor_pfhr_W = TearOff.[CodFor_pfhr]
			End If
			Return _CodFor_pfhr_W
		End Get
	End Property

	Public ReadOnly Property CodRat_pfhr() As WhereParameter 
		Get
			If _CodRat_pfhr_W Is Nothing Then
				_CodRat_pfhr_W = TearOff.[CodRat_pfhr]
			End If
			Return _CodRat_pfhr_W
		End Get
	End Property

	Public ReadOnly Property CodCcu_pfhr() As WhereParameter 
		Get
			If _CodCcu_pfhr_W Is Nothing Then
				_CodCcu_pfhr_W = TearOff.[CodCcu_pfhr]
			End If
			Return _CodCcu_pfhr_W
		End Get
	End Property

	Public ReadOnly Property CodPrj_pfhr() As WhereParameter 
		Get
			If _CodPrj_pfhr_W Is Nothing Then
				_CodPrj_pfhr_W = TearOff.[CodPrj_pfhr]
			End If
			Return _CodPrj_pfhr_W
		End Get
	End Property

	Public ReadOnly Property CodFas_pfhr() As WhereParameter 
		Get
			If _CodFas_pfhr_W Is Nothing Then
				_CodFas_pfhr_W = TearOff.[CodFas_pfhr]
			End If
			Return _CodFas_pfhr_W
		End Get
	End Property

	Public ReadOnly Property CodRed_pfhr() As WhereParameter 
		Get
			If _CodRed_pfhr_W Is Nothing Then
				_CodRed_pfhr_W = TearOff.[CodRed_pfhr]
			End If
			Return _CodRed_pfhr_W
		End Get
	End Property

	''' <summary>
	''' Keeps the same pattern. If the tear-off returned Nothing here, the field would stay Nothing
	''' and the tear-off would be asked again on the next read.
	''' </summary>
	Public ReadOnly Property CtaFin_pfhr() As WhereParameter 
		Get
			If _CtaFin_pfhr_W Is Nothing Then
				_CtaFin_pfhr_W = TearOff.[CtaFin_pfhr]
			End If
			Return _CtaFin_pfhr_W
		End Get
	End Property

	Public ReadOnly Property TipTis_pfhr() As WhereParameter 
		Get
			If _TipTis_pfhr_W Is Nothing Then
				_TipTis_pfhr_W = TearOff.[TipTis_pfhr]
			End If
			Return _TipTis_pfhr_W
		End Get
	End Property

	Public ReadOnly Property CodCif_pfhr() As WhereParameter 
		Get
			If _CodCif_pfhr_W Is Nothing Then
				_CodCif_pfhr_W = TearOff.[CodCif_pfhr]
			End If
			Return _CodCif_pfhr_W
		End Get
	End Property

	Public ReadOnly Property CodTrs_pfhr() As WhereParameter 
		Get
			If _CodTrs_pfhr_W Is Nothing Then
				_CodTrs_pfhr_W = TearOff.[CodTrs_pfhr]
			End If
			Return _CodTrs_pfhr_W
		End Get
	End Property

	Public ReadOnly Property SerNfi_pfhr() As WhereParameter 
		Get
			If _SerNfi_pfhr_W Is Nothing Then
				_SerNfi_pfhr_W = TearOff.[SerNfi_pfhr]
			End If
			Return _SerNfi_pfhr_W
		End Get
	End Property

	''' <summary>
	''' Keeps the same pattern. A new column property added here needs its own backing field below,
	''' and must take its value from the tear-off member of the same name.
	''' </summary>
	Public ReadOnly Property VncTit_pfhr() As WhereParameter 
		Get
			If _VncTit_pfhr_W Is Nothing Then
				_VncTit_pfhr_W = TearOff.[VncTit_pfhr]
			End If
			Return _VncTit_pfhr_W
		End Get
	End Property


	''' <summary>
	''' One cache field per column, each starting as Nothing. A getter treats Nothing as "not
	''' fetched yet", so setting a field back to Nothing would make the next read fetch from the
	''' tear-off again.
	''' </summary>
	Private _Num_pfhr_W As WhereParameter = Nothing
	Private _NumPfh_pfhr_W As WhereParameter = Nothing
	Private _DhiPen_pfhr_W As WhereParameter = Nothing
	Private _TipTit_pfhr_W As WhereParameter = Nothing
	Private _CodFor_pfhr_W As WhereParameter = Nothing
	Private _CodRat_pfhr_W As WhereParameter = Nothing
	Private _CodCcu_pfhr_W As WhereParameter = Nothing
	Private _CodPrj_pfhr_W As WhereParameter = Nothing
	Private _CodFas_pfhr_W As WhereParameter = Nothing
	Private _CodRed_pfhr_W As WhereParameter = Nothing
	Private _CtaFin_pfhr_W As WhereParameter = Nothing
	Private _TipTis_pfhr_W As WhereParameter = Nothing
	Private _CodCif_pfhr_W As WhereParameter = Nothing
	Private _CodTrs_pfhr_W As WhereParameter = Nothing
	Private _SerNfi_pfhr_W As WhereParameter = Nothing
	Private _VncTit_pfhr_W As WhereParameter = Nothing
	''' <summary>
	''' These cache fields follow the ColumnNames order. No getter in this class reads or assigns
	''' them.
	''' </summary>
	Private _TipCol_pfhr_W As WhereParameter = Nothing
	Private _NumCad_pfhr_W As WhereParameter = Nothing
	Private _CodCal_pfhr_W As WhereParameter = Nothing
	Private _IniPer_pfhr_W As WhereParameter = Nothing
	Private _IniFer_pfhr_W As WhereParameter = Nothing
	Private _DatDem_pfhr_W As WhereParameter = Nothing
	Private _CodDep_pfhr_W As WhereParameter = Nothing
	Private _CodSin_pfhr_W As WhereParameter = Nothing
	Private _RatGps_pfhr_W As WhereParameter = Nothing
	Private _StsOpr_pfhr_W As WhereParameter = Nothing
	Private _TipAgr_pfhr_W As WhereParameter = Nothing
	Private _CodNtg_pfhr_W As WhereParameter = Nothing
	Private _ValRat_pfhr_W As WhereParameter = Nothing
	Private _NumTit_pfhr_W As WhereParameter = Nothing
	Private _OriGps_pfhr_W As WhereParameter = Nothing
	Private _CodOem_pfhr_W As WhereParameter = Nothing
	Private _DatEnt_pfhr_W As WhereParameter = Nothing
	Private _DatEmi_pfhr_W As WhereParameter = Nothing
	Private _ModPag_pfhr_W As WhereParameter = Nothing
	Private _FilSap_pfhr_W As WhereParameter = Nothing
	Private _TipCif_pfhr_W As WhereParameter = Nothing
	Private _CodUsu_pfhr_W As WhereParameter = Nothing
	Private _UsrCad_pfhr_W As WhereParameter = Nothing
	Private _DtCad_pfhr_W As WhereParameter = Nothing
	Private _Status_pfhr_W As WhereParameter = Nothing
	Private _LogErros_pfhr_W As WhereParameter = Nothing
	Private _Anexos_pfhr_W As WhereParameter = Nothing

	''' <summary>
	''' Holds the entity given to the constructor. Nothing in this class reads it.
	''' </summary>
	Private _entity As BusinessEntity

End Class

#End Region	

End Class
