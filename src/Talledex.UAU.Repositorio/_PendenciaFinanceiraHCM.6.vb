' Describes one pending financial item as a data-access entity that can only be used through a
' subclass, since it is MustInherit and builds on SqlClientEntity. It pairs two nested helpers
' that share the same column names, all ending in _pfh. MyFields is private and keeps one
' UAUADODB.Field per column, so only code inside this class can hold or swap those Field objects.
' WhereClause hands out query filters: a column property first makes sure a single
' TearOffWhereParameter exists for the clause, then asks it for that column's WhereParameter once
' and keeps the result. Both helpers treat Nothing as empty and fill a slot only when it is
' assigned or first read, so no setup call is needed before use.
Partial Public MustInherit Class _PendenciaFinanceiraHCM
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' MyFields holds one UAUADODB.Field per column of the pending financial item. Each property is
	''' a plain get/set over its own backing slot, with no check or conversion, so whatever Field a
	''' caller assigns, including Nothing, is what the next read returns.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Every slot starts as Nothing. A read before anything has assigned it yields Nothing
		''' rather than raising.
		''' </summary>
		Private _Num_pfh As UAUADODB.Field
		''' <summary>
		''' _NumIefh_pfh and the slots after it repeat the _Num_pfh pattern. VB names ignore case,
		''' so only the leading underscore stops each slot from clashing with its public property of
		''' the same name.
		''' </summary>
		Private _NumIefh_pfh As UAUADODB.Field
		Private _EmpresaHCM_pfh As UAUADODB.Field
		Private _DhiPen_pfh As UAUADODB.Field
		Private _TipTit_pfh As UAUADODB.Field
		Private _CodFor_pfh As UAUADODB.Field
		Private _TipTis_pfh As UAUADODB.Field
		Private _CodCif_pfh As UAUADODB.Field
		Private _CodTrs_pfh As UAUADODB.Field
		Private _SerNfi_pfh As UAUADODB.Field
		Private _VncTit_pfh As UAUADODB.Field
		Private _ValTit_pfh As UAUADODB.Field
		Private _TipCol_pfh As UAUADODB.Field
		Private _NumCad_pfh As UAUADODB.Field
		Private _CodCal_pfh As UAUADODB.Field
		Private _TipCal_pfh As UAUADODB.Field
		Private _IniPer_pfh As UAUADODB.Field
		Private _IniFer_pfh As UAUADODB.Field
		Private _DatDem_pfh As UAUADODB.Field
		Private _CodDep_pfh As UAUADODB.Field
		Private _CodSin_pfh As UAUADODB.Field
		Private _RatGps_pfh As UAUADODB.Field
		Private _ObsTit_pfh As UAUADODB.Field
		Private _StsOpr_pfh As UAUADODB.Field
		Private _TipAgr_pfh As UAUADODB.Field
		Private _CodRed_pfh As UAUADODB.Field
		Private _CtaFin_pfh As UAUADODB.Field
		Private _CodNtg_pfh As UAUADODB.Field
		Private _CodCcu_pfh As UAUADODB.Field
		Private _CodRat_pfh As UAUADODB.Field
		Private _OriGps_pfh As UAUADODB.Field
		Private _CodOem_pfh As UAUADODB.Field
		Private _DatEnt_pfh As UAUADODB.Field
		Private _DatEmi_pfh As UAUADODB.Field
		Private _ModPag_pfh As UAUADODB.Field
		Private _FilSap_pfh As UAUADODB.Field
		Private _GruCon_pfh As UAUADODB.Field
		Private _CodRec_pfh As UAUADODB.Field
		Private _TitTer_pfh As UAUADODB.Field
		Private _CodUsu_pfh As UAUADODB.Field
		Private _CodBan_pfh As UAUADODB.Field
		Private _CodAge_pfh As UAUADODB.Field
		Private _NumTit_pfh As UAUADODB.Field
		Private _IdProc_pfh As UAUADODB.Field
		Private _TipOpe_pfh As UAUADODB.Field
		Private _UsrCad_pfh As UAUADODB.Field
		Private _DtCad_pfh As UAUADODB.Field
		Private _Status_pfh As UAUADODB.Field
		Private _LogErros_pfh As UAUADODB.Field
		Private _Anexos_pfh As UAUADODB.Field
		Private _Empresa_pfh As UAUADODB.Field
		Private _FilialHCM_pfh As UAUADODB.Field
		''' <summary>
		''' This is the last slot. VB links slots to properties by name, not by position, so a new
		''' column can go anywhere in this list as long as its property names the same slot.
		''' </summary>
		Private _StatusTituloHCM_pfh As UAUADODB.Field

		''' <summary>
		''' The properties below all follow this shape. A new column needs both a private slot and a
		''' matching get/set, or it cannot be reached from outside MyFields.
		''' </summary>
		Public Property Num_pfh() As UAUADODB.Field
			Get
				' The getter returns the stored reference as is. If the slot was never assigned, a
				' member call on the result, such as reading a value from the Field, raises a
				' NullReferenceException in the caller, so callers must check for Nothing first.
				Return _Num_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				' Assignment replaces the slot outright and sets no flag and raises no event, so
				' this holder cannot tell a Field assigned once from one reassigned many times.
				_Num_pfh = value
			End Set
		End Property

		''' <summary>
		''' NumIefh_pfh and every property after it keep the Num_pfh shape, each reading and writing
		''' only its own slot. Pointing two properties at one slot would still compile, but the two
		''' columns would then alias each other.
		''' </summary>
		Public Property NumIefh_pfh() As UAUADODB.Field
			Get
				Return _NumIefh_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumIefh_pfh = value
			End Set
		End Property

		''' <summary>
		''' EmpresaHCM_pfh and Empresa_pfh further down are separate slots. Setting one leaves the
		''' other as it was.
		''' </summary>
		Public Property EmpresaHCM_pfh() As UAUADODB.Field
			Get
				Return _EmpresaHCM_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaHCM_pfh = value
			End Set
		End Property

		Public Property DhiPen_pfh() As UAUADODB.Field
			Get
				Return _DhiPen_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DhiPen_pfh = value
			End Set
		End Property

		Public Property TipTit_pfh() As UAUADODB.Field
			Get
				Return _TipTit_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipTit_pfh = value
			End Set
		End Property

		Public Property CodFor_pfh() As UAUADODB.Field
			Get
				Return _CodFor_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodFor_pfh = value
			End Set
		End Property

		Public Property TipTis_pfh() As UAUADODB.Field
			Get
				Return _TipTis_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipTis_pfh = value
			End Set
		End Property

		Public Property CodCif_pfh() As UAUADODB.Field
			Get
				Return _CodCif_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodCif_pfh = value
			End Set
		End Property

		Public Property CodTrs_pfh() As UAUADODB.Field
			Get
				Return _CodTrs_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodTrs_pfh = value
			End Set
		End Property

		Public Property SerNfi_pfh() As UAUADODB.Field
			Get
				Return _SerNfi_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_SerNfi_pfh = value
			End Set
		End Property

		Public Property VncTit_pfh() As UAUADODB.Field
			Get
				Return _VncTit_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_VncTit_pfh = value
			End Set
		End Property

		Public Property ValTit_pfh() As UAUADODB.Field
			Get
				Return _ValTit_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValTit_pfh = value
			End Set
		End Property

		Public Property TipCol_pfh() As UAUADODB.Field
			Get
				Return _TipCol_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipCol_pfh = value
			End Set
		End Property

		Public Property NumCad_pfh() As UAUADODB.Field
			Get
				Return _NumCad_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCad_pfh = value
			End Set
		End Property

		Public Property CodCal_pfh() As UAUADODB.Field
			Get
				Return _CodCal_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodCal_pfh = value
			End Set
		End Property

		Public Property TipCal_pfh() As UAUADODB.Field
			Get
				Return _TipCal_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipCal_pfh = value
			End Set
		End Property

		Public Property IniPer_pfh() As UAUADODB.Field
			Get
				Return _IniPer_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_IniPer_pfh = value
			End Set
		End Property

		Public Property IniFer_pfh() As UAUADODB.Field
			Get
				Return _IniFer_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_IniFer_pfh = value
			End Set
		End Property

		Public Property DatDem_pfh() As UAUADODB.Field
			Get
				Return _DatDem_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DatDem_pfh = value
			End Set
		End Property

		Public Property CodDep_pfh() As UAUADODB.Field
			Get
				Return _CodDep_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodDep_pfh = value
			End Set
		End Property

		Public Property CodSin_pfh() As UAUADODB.Field
			Get
				Return _CodSin_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodSin_pfh = value
			End Set
		End Property

		Public Property RatGps_pfh() As UAUADODB.Field
			Get
				Return _RatGps_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_RatGps_pfh = value
			End Set
		End Property

		Public Property ObsTit_pfh() As UAUADODB.Field
			Get
				Return _ObsTit_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObsTit_pfh = value
			End Set
		End Property

		Public Property StsOpr_pfh() As UAUADODB.Field
			Get
				Return _StsOpr_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_StsOpr_pfh = value
			End Set
		End Property

		Public Property TipAgr_pfh() As UAUADODB.Field
			Get
				Return _TipAgr_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipAgr_pfh = value
			End Set
		End Property

		Public Property CodRed_pfh() As UAUADODB.Field
			Get
				Return _CodRed_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodRed_pfh = value
			End Set
		End Property

		Public Property CtaFin_pfh() As UAUADODB.Field
			Get
				Return _CtaFin_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CtaFin_pfh = value
			End Set
		End Property

		Public Property CodNtg_pfh() As UAUADODB.Field
			Get
				Return _CodNtg_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodNtg_pfh = value
			End Set
		End Property

		Public Property CodCcu_pfh() As UAUADODB.Field
			Get
				Return _CodCcu_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodCcu_pfh = value
			End Set
		End Property

		Public Property CodRat_pfh() As UAUADODB.Field
			Get
				Return _CodRat_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodRat_pfh = value
			End Set
		End Property

		Public Property OriGps_pfh() As UAUADODB.Field
			Get
				Return _OriGps_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_OriGps_pfh = value
			End Set
		End Property

		Public Property CodOem_pfh() As UAUADODB.Field
			Get
				Return _CodOem_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodOem_pfh = value
			End Set
		End Property

		Public Property DatEnt_pfh() As UAUADODB.Field
			Get
				Return _DatEnt_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DatEnt_pfh = value
			End Set
		End Property

		Public Property DatEmi_pfh() As UAUADODB.Field
			Get
				Return _DatEmi_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DatEmi_pfh = value
			End Set
		End Property

		Public Property ModPag_pfh() As UAUADODB.Field
			Get
				Return _ModPag_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ModPag_pfh = value
			End Set
		End Property

		Public Property FilSap_pfh() As UAUADODB.Field
			Get
				Return _FilSap_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_FilSap_pfh = value
			End Set
		End Property

		Public Property GruCon_pfh() As UAUADODB.Field
			Get
				Return _GruCon_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_GruCon_pfh = value
			End Set
		End Property

		Public Property CodRec_pfh() As UAUADODB.Field
			Get
				Return _CodRec_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodRec_pfh = value
			End Set
		End Property

		Public Property TitTer_pfh() As UAUADODB.Field
			Get
				Return _TitTer_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TitTer_pfh = value
			End Set
		End Property

		Public Property CodUsu_pfh() As UAUADODB.Field
			Get
				Return _CodUsu_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodUsu_pfh = value
			End Set
		End Property

		Public Property CodBan_pfh() As UAUADODB.Field
			Get
				Return _CodBan_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodBan_pfh = value
			End Set
		End Property

		Public Property CodAge_pfh() As UAUADODB.Field
			Get
				Return _CodAge_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodAge_pfh = value
			End Set
		End Property

		Public Property NumTit_pfh() As UAUADODB.Field
			Get
				Return _NumTit_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumTit_pfh = value
			End Set
		End Property

		Public Property IdProc_pfh() As UAUADODB.Field
			Get
				Return _IdProc_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_IdProc_pfh = value
			End Set
		End Property

		Public Property TipOpe_pfh() As UAUADODB.Field
			Get
				Return _TipOpe_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipOpe_pfh = value
			End Set
		End Property

		Public Property UsrCad_pfh() As UAUADODB.Field
			Get
				Return _UsrCad_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrCad_pfh = value
			End Set
		End Property

		Public Property DtCad_pfh() As UAUADODB.Field
			Get
				Return _DtCad_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DtCad_pfh = value
			End Set
		End Property

		''' <summary>
		''' Status_pfh and StatusTituloHCM_pfh are also separate slots, with no link between them in
		''' this holder.
		''' </summary>
		Public Property Status_pfh() As UAUADODB.Field
			Get
				Return _Status_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Status_pfh = value
			End Set
		End Property

		Public Property LogErros_pfh() As UAUADODB.Field
			Get
				Return _LogErros_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_LogErros_pfh = value
			End Set
		End Property

		Public Property Anexos_pfh() As UAUADODB.Field
			Get
				Return _Anexos_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Anexos_pfh = value
			End Set
		End Property

		''' <summary>
		''' Empresa_pfh has its own backing field, _Empresa_pfh. Nothing here copies a value between
		''' it and EmpresaHCM_pfh.
		''' </summary>
		Public Property Empresa_pfh() As UAUADODB.Field
			Get
				Return _Empresa_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Empresa_pfh = value
			End Set
		End Property

		Public Property FilialHCM_pfh() As UAUADODB.Field
			Get
				Return _FilialHCM_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_FilialHCM_pfh = value
			End Set
		End Property

		Public Property StatusTituloHCM_pfh() As UAUADODB.Field
			Get
				Return _StatusTituloHCM_pfh
			End Get
			Set(ByVal value As UAUADODB.Field)
				_StatusTituloHCM_pfh = value
			End Set
		End Property

	End Class

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' The clause keeps the entity it was built for. The constructor stores it as given and
		''' does not check it for Nothing.
		''' </summary>
		Public Sub New (ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			' _entity is the only state set at construction. _tearOff and every _W field stay
			' Nothing until a property read fills them, so building a clause costs one assignment
			' and creates no filter objects.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The TearOff is built on the first read and reused on every later read. All column
		''' filters of one clause therefore come from the same TearOffWhereParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The test and the creation run without a lock. The rule of one TearOff per clause
				' therefore holds only while one thread at a time uses a clause; two first reads
				' running at the same moment could each build their own.
				If _tearOff Is Nothing Then
					' Passing Me ties the TearOff to this clause instance. A second WhereClause
					' builds its own TearOff and shares nothing with this one.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				' Every caller gets the object stored in _tearOff, whether this read created it or
				' an earlier one did, so the first read and later reads return the same reference.
				Return _tearOff
			End Get
		End Property

		#Region "Where Clause Implementation"
		
	
		''' <summary>
		''' Each column property asks TearOff once and caches the WhereParameter it returns. Reading
		''' Num_pfh twice hands back the same object, so a change made through one reference shows
		''' through the other.
		''' </summary>
		Public ReadOnly Property Num_pfh() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Nothing doubles as the "not yet fetched" marker. If TearOff returned Nothing,
				' the field would stay Nothing and the next read would ask TearOff again.
				If _Num_pfh_W Is Nothing Then
					' Going through the TearOff property, not the _tearOff field, is what creates
					' the TearOff on first use. Reading _tearOff directly on a new clause would
					' give Nothing, and the .Num_pfh call would then fail.
					_Num_pfh_W = TearOff.Num_pfh
				End If
				' Trace on a new clause: reading Num_pfh, then NumIefh_pfh, then Num_pfh again
				' builds one TearOff on the first read, asks it for Num_pfh once and for
				' NumIefh_pfh once, and the third read returns _Num_pfh_W without touching TearOff
				' at all.
				Return _Num_pfh_W
			End Get
		End Property

		''' <summary>
		''' This uses the same lazy caching as Num_pfh, keyed to its own _W field. Each property
		''' must stay paired with its own field, or two columns would end up sharing one filter
		''' object.
		''' </summary>
		Public ReadOnly Property NumIefh_pfh() As Talledex.UAU.DAL.WhereParameter 
			Get
				' A fresh clause reads TearOff here only if NumIefh_pfh is read first. Whichever
				' column property runs first creates the TearOff, and the other properties reuse
				' it.
				If _NumIefh_pfh_W Is Nothing Then
					_NumIefh_pfh_W = TearOff.NumIefh_pfh
				End If
				Return _NumIefh_pfh_W
			End Get
		End Property

		Public ReadOnly Property EmpresaHCM_pfh() As Talledex.UAU.DAL.WhereParameter 
			Get
				' The EmpresaHCM_pfh filter is cached in _EmpresaHCM_pfh_W, apart from
				' _Empresa_pfh_W, so the two columns never share a cached filter.
				If _EmpresaHCM_pfh_W Is Nothing Then
					_EmpresaHCM_pfh_W = TearOff.EmpresaHCM_pfh
				End If
				Return _EmpresaHCM_pfh_W
			End Get
		End Property

		Public ReadOnly Property DhiPen_pfh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DhiPen_pfh_W Is Nothing Then
					_DhiPen_pfh_W = TearOff.DhiPen_pfh
				End If
				Return _DhiPen_pfh_W
			End Get
		End Property

		Public ReadOnly Property TipTit_pfh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TipTit_pfh_W Is Nothing Then
					_TipTit_pfh_W = TearOff.TipTit_pfh
				End If
				Return _TipTit_pfh_W
			End Get
		End Property

		''' <summary>
		''' Reading CodFor_pfh touches only _CodFor_pfh_W and, on first use, TearOff. Filters
		''' already fetched for other columns are neither reset nor fetched again.
		''' </summary>
		Public ReadOnly Property CodFor_pfh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodFor_pfh_W Is Nothing Then
					_CodFor_pfh_W = TearOff.CodFor_pfh
				End If
				Return _CodFor_pfh_W
			End Get
		End Property

		Public ReadOnly Property TipTis_pfh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TipTis_pfh_W Is Nothing Then
					_TipTis_pfh_W = TearOff.TipTis_pfh
				End If
				Return _TipTis_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodCif_pfh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodCif_pfh_W Is Nothing Then
					_CodCif_pfh_W = TearOff.CodCif_pfh
				End If
				Return _CodCif_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodTrs_pfh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodTrs_pfh_W Is Nothing Then
					_CodTrs_pfh_W = TearOff.CodTrs_pfh
				End If
				Return _CodTrs_pfh_W
			End Get
		End Property

		''' <summary>
		''' Once _SerNfi_pfh_W holds an object, no code here clears it, so this clause returns the
		''' same SerNfi_pfh filter for as long as the clause exists.
		''' </summary>
		Public ReadOnly Property SerNfi_pfh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _SerNfi_pfh_W Is Nothing Then
					_SerNfi_pfh_W = TearOff.SerNfi_pfh
				End If
				Return _SerNfi_pfh_W
			End Get
		End Property

		''' <summary>
		''' These fields start as Nothing and keep that value until the matching property is first
		''' read. Within the shown getters, each field is written by its own property only.
		''' </summary>
		Private _Num_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' Each field is named after its column plus _W. A getter must test and assign exactly this
		''' spelling, because naming another existing _W field would still compile and cache the
		''' filter in the wrong slot.
		''' </summary>
		Private _NumIefh_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _EmpresaHCM_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DhiPen_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipTit_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodFor_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipTis_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodCif_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodTrs_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _SerNfi_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' _VncTit_pfh_W through _StatusTituloHCM_pfh_W start as Nothing, like the fields above.
		''' Each belongs to the column whose name it carries, the same names the slots in MyFields
		''' use.
		''' </summary>
		Private _VncTit_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValTit_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipCol_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCad_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodCal_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipCal_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _IniPer_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _IniFer_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DatDem_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodDep_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodSin_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _RatGps_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ObsTit_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _StsOpr_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipAgr_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodRed_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CtaFin_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodNtg_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodCcu_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodRat_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _OriGps_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodOem_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DatEnt_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DatEmi_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ModPag_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _FilSap_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _GruCon_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodRec_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TitTer_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodUsu_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodBan_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodAge_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumTit_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _IdProc_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipOpe_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtCad_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Status_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _LogErros_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Anexos_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Empresa_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _FilialHCM_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' This is the last _W field. A new column needs a field here plus a getter that tests it,
		''' fills it from the TearOff member of the same name and returns it, in that order.
		''' </summary>
		Private _StatusTituloHCM_pfh_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' The constructor sets this field. Nothing in this part of the class reassigns it.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' This field is filled on demand by the TearOff property. Nothing here resets it, so
		''' within this code the same TearOff serves the clause for as long as the clause exists.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		#End Region	
	End Class
#End Region
End Class
