' Builds query conditions and aggregate column parameters for the _PendenciaFinanceiraHCM entity
' on top of SqlClientEntity. In WhereClause.TearOffWhereParameter, each property getter creates an
' equality WhereParameter for one column. It pairs that column's name with the matching member of
' Parameters and registers the parameter on the owning entity's Query under its QuerySource before
' returning it, so merely reading a property adds a condition. AggregateClause keeps the entity
' given to its constructor and creates one TearOffAggregateParameter on first use. Each column
' property then asks that tear-off once for its AggregateParameter and keeps the result in a
' matching _W field. Reading a where property therefore has a side effect on every read, while an
' aggregate property only calls into the tear-off until a non-Nothing value has been stored.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _PendenciaFinanceiraHCM
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' The getter does work each time it runs: every read builds a new WhereParameter and
			''' appends it to the entity's query. Reading FilSap_pfh twice, even just to inspect it,
			''' leaves two equality conditions on this column. Callers that need the object more
			''' than once should keep the returned value instead of reading the property again.
			''' </summary>
			Public ReadOnly Property FilSap_pfh() As WhereParameter

				Get
					' The column name string and the Parameters member must name the same column,
					' because they are combined into one condition here. The operand is always
					' Equal when the parameter is created; no other comparison is chosen by this
					' getter.
					Dim where As WhereParameter = New WhereParameter("FilSap_pfh", Parameters.FilSap_pfh, WhereParameter.Operand.Equal)
					' The target query is reached through _clause._entity, so the condition goes
					' to the entity that owns this where clause, and it is filed under that
					' entity's QuerySource. Registration happens before the return, so the
					' condition is already part of the query when the caller receives it.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' Follows the FilSap_pfh pattern: each read adds one Equal condition built from
			''' "GruCon_pfh" and Parameters.GruCon_pfh to the entity's query.
			''' </summary>
			Public ReadOnly Property GruCon_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("GruCon_pfh", Parameters.GruCon_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' Each read adds another Equal condition on CodRec_pfh to the query. Reading this
			''' property and then GruCon_pfh leaves one condition for each column.
			''' </summary>
			Public ReadOnly Property CodRec_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("CodRec_pfh", Parameters.CodRec_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' Registers an Equal condition on TitTer_pfh every time it is read, using
			''' Parameters.TitTer_pfh as the value holder.
			''' </summary>
			Public ReadOnly Property TitTer_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("TitTer_pfh", Parameters.TitTer_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' Each read appends a new CodUsu_pfh equality to the query; nothing checks whether an
			''' identical condition was added earlier.
			''' </summary>
			Public ReadOnly Property CodUsu_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("CodUsu_pfh", Parameters.CodUsu_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' Same register-on-read behaviour for CodBan_pfh. A loop or a debugger watch that
			''' reads this property repeatedly adds one condition per read.
			''' </summary>
			Public ReadOnly Property CodBan_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("CodBan_pfh", Parameters.CodBan_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			Public ReadOnly Property CodAge_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("CodAge_pfh", Parameters.CodAge_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' Adds an Equal condition on NumTit_pfh each time it is read. As with every getter in
			''' this class, the value that ends up compared comes from Parameters.NumTit_pfh, not
			''' from anything passed to the property.
			''' </summary>
			Public ReadOnly Property NumTit_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("NumTit_pfh", Parameters.NumTit_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' Each read pairs "IdProc_pfh" with Parameters.IdProc_pfh and registers the result on
			''' the entity's query before returning it.
			''' </summary>
			Public ReadOnly Property IdProc_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("IdProc_pfh", Parameters.IdProc_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			Public ReadOnly Property TipOpe_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("TipOpe_pfh", Parameters.TipOpe_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			Public ReadOnly Property UsrCad_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_pfh", Parameters.UsrCad_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' DtCad_pfh is also filtered only with Equal here. Any other kind of date comparison
			''' is not produced by this getter.
			''' </summary>
			Public ReadOnly Property DtCad_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("DtCad_pfh", Parameters.DtCad_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' Each read registers one more Status_pfh equality on the query. Two reads give two
			''' identical conditions on the same column.
			''' </summary>
			Public ReadOnly Property Status_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("Status_pfh", Parameters.Status_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' Builds and registers an Equal condition on LogErros_pfh on every read, exactly like
			''' the other columns in this tear-off.
			''' </summary>
			Public ReadOnly Property LogErros_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("LogErros_pfh", Parameters.LogErros_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			Public ReadOnly Property Anexos_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_pfh", Parameters.Anexos_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			Public ReadOnly Property Empresa_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("Empresa_pfh", Parameters.Empresa_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' FilialHCM_pfh is added to the query with Equal on each read. Its name string must
			''' stay in step with Parameters.FilialHCM_pfh if either is renamed.
			''' </summary>
			Public ReadOnly Property FilialHCM_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("FilialHCM_pfh", Parameters.FilialHCM_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property

			''' <summary>
			''' Like every property in this class, this one changes the query each time it is read.
			''' Code that reads several of these properties leaves one condition per read on the
			''' same Query.
			''' </summary>
			Public ReadOnly Property StatusTituloHCM_pfh() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter("StatusTituloHCM_pfh", Parameters.StatusTituloHCM_pfh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get

			End Property


		End Class
#End Region

	End Class
#End Region

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' Only stores the entity. No tear-off and no aggregate parameter exists until TearOff or a
		''' column property is first read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Creates the TearOffAggregateParameter lazily on first access, passing this clause (Me)
		''' to it. Every later read returns that same instance, so all column properties below share
		''' one tear-off.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				' The Nothing check is the only condition that decides whether to build the
				' tear-off. Once _tearOff is set, this class never replaces it.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read asks the shared tear-off for its Num_pfh parameter and stores it in
		''' _Num_pfh_W. Later reads return the stored value. For example, three reads of Num_pfh
		''' call TearOff.Num_pfh once, provided that call returned a non-Nothing value.
		''' </summary>
		Public ReadOnly Property Num_pfh() As AggregateParameter
			Get
				' If TearOff.Num_pfh returned Nothing, the field would stay Nothing and the next
				' read would ask the tear-off again.
				If _Num_pfh_W Is Nothing Then
					' Reading TearOff here also creates the tear-off when it does not exist yet,
					' so the first column property read is what builds it.
					_Num_pfh_W = TearOff.Num_pfh
				End If
				Return _Num_pfh_W
			End Get
		End Property

		''' <summary>
		''' Uses its own cache field, so fetching NumIefh_pfh does not fill or depend on the cache
		''' of any other column.
		''' </summary>
		Public ReadOnly Property NumIefh_pfh() As AggregateParameter
			Get
				If _NumIefh_pfh_W Is Nothing Then
					_NumIefh_pfh_W = TearOff.NumIefh_pfh
				End If
				Return _NumIefh_pfh_W
			End Get
		End Property

		Public ReadOnly Property EmpresaHCM_pfh() As AggregateParameter
			Get
				If _EmpresaHCM_pfh_W Is Nothing Then
					_EmpresaHCM_pfh_W = TearOff.EmpresaHCM_pfh
				End If
				Return _EmpresaHCM_pfh_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern for DhiPen_pfh: the tear-off is asked until it has
		''' returned a non-Nothing value, and that value is reused after that.
		''' </summary>
		Public ReadOnly Property DhiPen_pfh() As AggregateParameter
			Get
				If _DhiPen_pfh_W Is Nothing Then
					_DhiPen_pfh_W = TearOff.DhiPen_pfh
				End If
				Return _DhiPen_pfh_W
			End Get
		End Property

		Public ReadOnly Property TipTit_pfh() As AggregateParameter
			Get
				If _TipTit_pfh_W Is Nothing Then
					_TipTit_pfh_W = TearOff.TipTit_pfh
				End If
				Return _TipTit_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodFor_pfh() As AggregateParameter
			Get
				If _CodFor_pfh_W Is Nothing Then
					_CodFor_pfh_W = TearOff.CodFor_pfh
				End If
				Return _CodFor_pfh_W
			End Get
		End Property

		Public ReadOnly Property TipTis_pfh() As AggregateParameter
			Get
				If _TipTis_pfh_W Is Nothing Then
					_TipTis_pfh_W = TearOff.TipTis_pfh
				End If
				Return _TipTis_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodCif_pfh() As AggregateParameter
			Get
				If _CodCif_pfh_W Is Nothing Then
					_CodCif_pfh_W = TearOff.CodCif_pfh
				End If
				Return _CodCif_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodTrs_pfh() As AggregateParameter
			Get
				If _CodTrs_pfh_W Is Nothing Then
					_CodTrs_pfh_W = TearOff.CodTrs_pfh
				End If
				Return _CodTrs_pfh_W
			End Get
		End Property

		''' <summary>
		''' SerNfi_pfh is fetched from the tear-off on first read and then served from
		''' _SerNfi_pfh_W.
		''' </summary>
		Public ReadOnly Property SerNfi_pfh() As AggregateParameter
			Get
				If _SerNfi_pfh_W Is Nothing Then
					_SerNfi_pfh_W = TearOff.SerNfi_pfh
				End If
				Return _SerNfi_pfh_W
			End Get
		End Property

		Public ReadOnly Property VncTit_pfh() As AggregateParameter
			Get
				If _VncTit_pfh_W Is Nothing Then
					_VncTit_pfh_W = TearOff.VncTit_pfh
				End If
				Return _VncTit_pfh_W
			End Get
		End Property

		''' <summary>
		''' Repeated reads of ValTit_pfh return the cached AggregateParameter once one is stored, so
		''' any changes a caller makes to that object are seen by later readers of this property.
		''' </summary>
		Public ReadOnly Property ValTit_pfh() As AggregateParameter
			Get
				If _ValTit_pfh_W Is Nothing Then
					_ValTit_pfh_W = TearOff.ValTit_pfh
				End If
				Return _ValTit_pfh_W
			End Get
		End Property

		Public ReadOnly Property TipCol_pfh() As AggregateParameter
			Get
				If _TipCol_pfh_W Is Nothing Then
					_TipCol_pfh_W = TearOff.TipCol_pfh
				End If
				Return _TipCol_pfh_W
			End Get
		End Property

		Public ReadOnly Property NumCad_pfh() As AggregateParameter
			Get
				If _NumCad_pfh_W Is Nothing Then
					_NumCad_pfh_W = TearOff.NumCad_pfh
				End If
				Return _NumCad_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodCal_pfh() As AggregateParameter
			Get
				If _CodCal_pfh_W Is Nothing Then
					_CodCal_pfh_W = TearOff.CodCal_pfh
				End If
				Return _CodCal_pfh_W
			End Get
		End Property

		Public ReadOnly Property TipCal_pfh() As AggregateParameter
			Get
				If _TipCal_pfh_W Is Nothing Then
					_TipCal_pfh_W = TearOff.TipCal_pfh
				End If
				Return _TipCal_pfh_W
			End Get
		End Property

		Public ReadOnly Property IniPer_pfh() As AggregateParameter
			Get
				If _IniPer_pfh_W Is Nothing Then
					_IniPer_pfh_W = TearOff.IniPer_pfh
				End If
				Return _IniPer_pfh_W
			End Get
		End Property

		Public ReadOnly Property IniFer_pfh() As AggregateParameter
			Get
				If _IniFer_pfh_W Is Nothing Then
					_IniFer_pfh_W = TearOff.IniFer_pfh
				End If
				Return _IniFer_pfh_W
			End Get
		End Property

		''' <summary>
		''' DatDem_pfh follows the same lazy, per-column caching as the properties above it.
		''' </summary>
		Public ReadOnly Property DatDem_pfh() As AggregateParameter
			Get
				If _DatDem_pfh_W Is Nothing Then
					_DatDem_pfh_W = TearOff.DatDem_pfh
				End If
				Return _DatDem_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodDep_pfh() As AggregateParameter
			Get
				If _CodDep_pfh_W Is Nothing Then
					_CodDep_pfh_W = TearOff.CodDep_pfh
				End If
				Return _CodDep_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodSin_pfh() As AggregateParameter
			Get
				If _CodSin_pfh_W Is Nothing Then
					_CodSin_pfh_W = TearOff.CodSin_pfh
				End If
				Return _CodSin_pfh_W
			End Get
		End Property

		Public ReadOnly Property RatGps_pfh() As AggregateParameter
			Get
				If _RatGps_pfh_W Is Nothing Then
					_RatGps_pfh_W = TearOff.RatGps_pfh
				End If
				Return _RatGps_pfh_W
			End Get
		End Property

		Public ReadOnly Property ObsTit_pfh() As AggregateParameter
			Get
				If _ObsTit_pfh_W Is Nothing Then
					_ObsTit_pfh_W = TearOff.ObsTit_pfh
				End If
				Return _ObsTit_pfh_W
			End Get
		End Property

		Public ReadOnly Property StsOpr_pfh() As AggregateParameter
			Get
				If _StsOpr_pfh_W Is Nothing Then
					_StsOpr_pfh_W = TearOff.StsOpr_pfh
				End If
				Return _StsOpr_pfh_W
			End Get
		End Property

		Public ReadOnly Property TipAgr_pfh() As AggregateParameter
			Get
				If _TipAgr_pfh_W Is Nothing Then
					_TipAgr_pfh_W = TearOff.TipAgr_pfh
				End If
				Return _TipAgr_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodRed_pfh() As AggregateParameter
			Get
				If _CodRed_pfh_W Is Nothing Then
					_CodRed_pfh_W = TearOff.CodRed_pfh
				End If
				Return _CodRed_pfh_W
			End Get
		End Property

		Public ReadOnly Property CtaFin_pfh() As AggregateParameter
			Get
				If _CtaFin_pfh_W Is Nothing Then
					_CtaFin_pfh_W = TearOff.CtaFin_pfh
				End If
				Return _CtaFin_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodNtg_pfh() As AggregateParameter
			Get
				If _CodNtg_pfh_W Is Nothing Then
					_CodNtg_pfh_W = TearOff.CodNtg_pfh
				End If
				Return _CodNtg_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodCcu_pfh() As AggregateParameter
			Get
				If _CodCcu_pfh_W Is Nothing Then
					_CodCcu_pfh_W = TearOff.CodCcu_pfh
				End If
				Return _CodCcu_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodRat_pfh() As AggregateParameter
			Get
				If _CodRat_pfh_W Is Nothing Then
					_CodRat_pfh_W = TearOff.CodRat_pfh
				End If
				Return _CodRat_pfh_W
			End Get
		End Property

		Public ReadOnly Property OriGps_pfh() As AggregateParameter
			Get
				If _OriGps_pfh_W Is Nothing Then
					_OriGps_pfh_W = TearOff.OriGps_pfh
				End If
				Return _OriGps_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodOem_pfh() As AggregateParameter
			Get
				If _CodOem_pfh_W Is Nothing Then
					_CodOem_pfh_W = TearOff.CodOem_pfh
				End If
				Return _CodOem_pfh_W
			End Get
		End Property

		Public ReadOnly Property DatEnt_pfh() As AggregateParameter
			Get
				If _DatEnt_pfh_W Is Nothing Then
					_DatEnt_pfh_W = TearOff.DatEnt_pfh
				End If
				Return _DatEnt_pfh_W
			End Get
		End Property

		Public ReadOnly Property DatEmi_pfh() As AggregateParameter
			Get
				If _DatEmi_pfh_W Is Nothing Then
					_DatEmi_pfh_W = TearOff.DatEmi_pfh
				End If
				Return _DatEmi_pfh_W
			End Get
		End Property

		Public ReadOnly Property ModPag_pfh() As AggregateParameter
			Get
				If _ModPag_pfh_W Is Nothing Then
					_ModPag_pfh_W = TearOff.ModPag_pfh
				End If
				Return _ModPag_pfh_W
			End Get
		End Property

		''' <summary>
		''' This behaves differently from the FilSap_pfh property in TearOffWhereParameter, which
		''' registers a new condition on every read. Here, once _FilSap_pfh_W holds a value, a read
		''' only checks the field and returns it.
		''' </summary>
		Public ReadOnly Property FilSap_pfh() As AggregateParameter
			Get
				If _FilSap_pfh_W Is Nothing Then
					_FilSap_pfh_W = TearOff.FilSap_pfh
				End If
				Return _FilSap_pfh_W
			End Get
		End Property

		Public ReadOnly Property GruCon_pfh() As AggregateParameter
			Get
				If _GruCon_pfh_W Is Nothing Then
					_GruCon_pfh_W = TearOff.GruCon_pfh
				End If
				Return _GruCon_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodRec_pfh() As AggregateParameter
			Get
				If _CodRec_pfh_W Is Nothing Then
					_CodRec_pfh_W = TearOff.CodRec_pfh
				End If
				Return _CodRec_pfh_W
			End Get
		End Property

		Public ReadOnly Property TitTer_pfh() As AggregateParameter
			Get
				If _TitTer_pfh_W Is Nothing Then
					_TitTer_pfh_W = TearOff.TitTer_pfh
				End If
				Return _TitTer_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodUsu_pfh() As AggregateParameter
			Get
				If _CodUsu_pfh_W Is Nothing Then
					_CodUsu_pfh_W = TearOff.CodUsu_pfh
				End If
				Return _CodUsu_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodBan_pfh() As AggregateParameter
			Get
				If _CodBan_pfh_W Is Nothing Then
					_CodBan_pfh_W = TearOff.CodBan_pfh
				End If
				Return _CodBan_pfh_W
			End Get
		End Property

		Public ReadOnly Property CodAge_pfh() As AggregateParameter
			Get
				If _CodAge_pfh_W Is Nothing Then
					_CodAge_pfh_W = TearOff.CodAge_pfh
				End If
				Return _CodAge_pfh_W
			End Get
		End Property

		Public ReadOnly Property NumTit_pfh() As AggregateParameter
			Get
				If _NumTit_pfh_W Is Nothing Then
					_NumTit_pfh_W = TearOff.NumTit_pfh
				End If
				Return _NumTit_pfh_W
			End Get
		End Property

		''' <summary>
		''' IdProc_pfh is cached after the tear-off returns a value. Its cache field sits with the
		''' others below, under the same _W naming.
		''' </summary>
		Public ReadOnly Property IdProc_pfh() As AggregateParameter
			Get
				If _IdProc_pfh_W Is Nothing Then
					_IdProc_pfh_W = TearOff.IdProc_pfh
				End If
				Return _IdProc_pfh_W
			End Get
		End Property

		Public ReadOnly Property TipOpe_pfh() As AggregateParameter
			Get
				If _TipOpe_pfh_W Is Nothing Then
					_TipOpe_pfh_W = TearOff.TipOpe_pfh
				End If
				Return _TipOpe_pfh_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_pfh() As AggregateParameter
			Get
				If _UsrCad_pfh_W Is Nothing Then
					_UsrCad_pfh_W = TearOff.UsrCad_pfh
				End If
				Return _UsrCad_pfh_W
			End Get
		End Property

		Public ReadOnly Property DtCad_pfh() As AggregateParameter
			Get
				If _DtCad_pfh_W Is Nothing Then
					_DtCad_pfh_W = TearOff.DtCad_pfh
				End If
				Return _DtCad_pfh_W
			End Get
		End Property

		Public ReadOnly Property Status_pfh() As AggregateParameter
			Get
				If _Status_pfh_W Is Nothing Then
					_Status_pfh_W = TearOff.Status_pfh
				End If
				Return _Status_pfh_W
			End Get
		End Property

		''' <summary>
		''' LogErros_pfh is requested from the shared tear-off at most until a value is stored, and
		''' that value is reused afterwards.
		''' </summary>
		Public ReadOnly Property LogErros_pfh() As AggregateParameter
			Get
				If _LogErros_pfh_W Is Nothing Then
					_LogErros_pfh_W = TearOff.LogErros_pfh
				End If
				Return _LogErros_pfh_W
			End Get
		End Property

		Public ReadOnly Property Anexos_pfh() As AggregateParameter
			Get
				If _Anexos_pfh_W Is Nothing Then
					_Anexos_pfh_W = TearOff.Anexos_pfh
				End If
				Return _Anexos_pfh_W
			End Get
		End Property

		Public ReadOnly Property Empresa_pfh() As AggregateParameter
			Get
				If _Empresa_pfh_W Is Nothing Then
					_Empresa_pfh_W = TearOff.Empresa_pfh
				End If
				Return _Empresa_pfh_W
			End Get
		End Property

		Public ReadOnly Property FilialHCM_pfh() As AggregateParameter
			Get
				If _FilialHCM_pfh_W Is Nothing Then
					_FilialHCM_pfh_W = TearOff.FilialHCM_pfh
				End If
				Return _FilialHCM_pfh_W
			End Get
		End Property

		''' <summary>
		''' This is the last column property. Each property in this class reads and writes only its
		''' own _W field and the shared TearOff.
		''' </summary>
		Public ReadOnly Property StatusTituloHCM_pfh() As AggregateParameter
			Get
				If _StatusTituloHCM_pfh_W Is Nothing Then
					_StatusTituloHCM_pfh_W = TearOff.StatusTituloHCM_pfh
				End If
				Return _StatusTituloHCM_pfh_W
			End Get
		End Property

		''' <summary>
		''' These are the backing caches for the column properties, one field per property, all
		''' starting as Nothing. A non-Nothing field means its property has already obtained a value
		''' from the tear-off.
		''' </summary>
		Private _Num_pfh_W As AggregateParameter = Nothing
		Private _NumIefh_pfh_W As AggregateParameter = Nothing
		Private _EmpresaHCM_pfh_W As AggregateParameter = Nothing
		Private _DhiPen_pfh_W As AggregateParameter = Nothing
		Private _TipTit_pfh_W As AggregateParameter = Nothing
		Private _CodFor_pfh_W As AggregateParameter = Nothing
		Private _TipTis_pfh_W As AggregateParameter = Nothing
		Private _CodCif_pfh_W As AggregateParameter = Nothing
		Private _CodTrs_pfh_W As AggregateParameter = Nothing
		Private _SerNfi_pfh_W As AggregateParameter = Nothing
		Private _VncTit_pfh_W As AggregateParameter = Nothing
		Private _ValTit_pfh_W As AggregateParameter = Nothing
		Private _TipCol_pfh_W As AggregateParameter = Nothing
		Private _NumCad_pfh_W As AggregateParameter = Nothing
		Private _CodCal_pfh_W As AggregateParameter = Nothing
		Private _TipCal_pfh_W As AggregateParameter = Nothing
		Private _IniPer_pfh_W As AggregateParameter = Nothing
		Private _IniFer_pfh_W As AggregateParameter = Nothing
		Private _DatDem_pfh_W As AggregateParameter = Nothing
		Private _CodDep_pfh_W As AggregateParameter = Nothing
		Private _CodSin_pfh_W As AggregateParameter = Nothing
		Private _RatGps_pfh_W As AggregateParameter = Nothing
		Private _ObsTit_pfh_W As AggregateParameter = Nothing
		Private _StsOpr_pfh_W As AggregateParameter = Nothing
		Private _TipAgr_pfh_W As AggregateParameter = Nothing
		Private _CodRed_pfh_W As AggregateParameter = Nothing
		Private _CtaFin_pfh_W As AggregateParameter = Nothing
		Private _CodNtg_pfh_W As AggregateParameter = Nothing
		Private _CodCcu_pfh_W As AggregateParameter = Nothing
		Private _CodRat_pfh_W As AggregateParameter = Nothing
		Private _OriGps_pfh_W As AggregateParameter = Nothing
		Private _CodOem_pfh_W As AggregateParameter = Nothing
		Private _DatEnt_pfh_W As AggregateParameter = Nothing
		Private _DatEmi_pfh_W As AggregateParameter = Nothing
		Private _ModPag_pfh_W As AggregateParameter = Nothing
		Private _FilSap_pfh_W As AggregateParameter = Nothing
		Private _GruCon_pfh_W As AggregateParameter = Nothing
		Private _CodRec_pfh_W As AggregateParameter = Nothing
		Private _TitTer_pfh_W As AggregateParameter = Nothing
		Private _CodUsu_pfh_W As AggregateParameter = Nothing
		Private _CodBan_pfh_W As AggregateParameter = Nothing
		Private _CodAge_pfh_W As AggregateParameter = Nothing
		Private _NumTit_pfh_W As AggregateParameter = Nothing
		Private _IdProc_pfh_W As AggregateParameter = Nothing
		Private _TipOpe_pfh_W As AggregateParameter = Nothing
		Private _UsrCad_pfh_W As AggregateParameter = Nothing
		Private _DtCad_pfh_W As AggregateParameter = Nothing
		Private _Status_pfh_W As AggregateParameter = Nothing
		Private _LogErros_pfh_W As AggregateParameter = Nothing
		Private _Anexos_pfh_W As AggregateParameter = Nothing
		Private _Empresa_pfh_W As AggregateParameter = Nothing
		Private _FilialHCM_pfh_W As AggregateParameter = Nothing
		''' <summary>
		''' A new column property needs a matching field here, named with the same _W suffix, or the
		''' getter has nowhere to cache its value.
		''' </summary>
		Private _StatusTituloHCM_pfh_W As AggregateParameter = Nothing

		''' <summary>
		''' Set only by the constructor, and it holds whatever entity was passed in, including
		''' Nothing. No member shown here checks it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read. After that it holds the single tear-off that
		''' every column getter reaches through TearOff.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

	End Class
#End Region

End Class
