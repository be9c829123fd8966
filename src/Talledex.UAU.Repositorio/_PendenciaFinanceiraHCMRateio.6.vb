' Builds the equality filters used to query the _PendenciaFinanceiraHCMRateio entity, one column
' at a time. TearOffWhereParameter is the factory. Each of its getters creates a WhereParameter
' with an Equal operand and adds it to the owning entity's Query, under the QuerySource current at
' that moment. The WhereClause column properties call those getters through TearOff and keep each
' result in a field, so repeated reads reuse one registered filter instead of adding more.
' WhereClauseReset clears those fields and flushes the query's where parameters in the same call,
' which keeps the cache and the query's parameter list matched for the next filter set.
#Region "Using statements"

Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Data
Imports Talledex.UAU.DAL.Enumerations
Imports System.ComponentModel
Imports System.Runtime.InteropServices

#End Region

Partial Public MustInherit Class _PendenciaFinanceiraHCMRateio
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Hidden from COM. This class only builds and registers filters on the entity's query;
		''' callers normally reach it through the cached properties of WhereClause.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' This is the where clause that owns this object. Its _entity supplies the Query and
			''' QuerySource that every property below writes into.
			''' </summary>
			Private _clause As _PendenciaFinanceiraHCMRateio.WhereClause

			''' <summary>
			''' The clause must not be Nothing. Nothing is checked here, so a Nothing clause only
			''' fails on the first property read, when _clause._entity is dereferenced.
			''' </summary>
			Public Sub New(ByVal clause As _PendenciaFinanceiraHCMRateio.WhereClause)
				' Only the clause is stored. The entity, its Query and its QuerySource are looked
				' up through it again on every property read rather than captured here.
				_clause = clause
			End Sub

			''' <summary>
			''' Every property in this class makes a new WhereParameter and registers it on each
			''' read. Reading the same property twice adds two parameters for the same column. Going
			''' through the matching WhereClause property registers each column at most once until
			''' WhereClauseReset.
			''' </summary>
			Public ReadOnly Property Num_pfhr() As WhereParameter
				Get
					' The column name string has to stay in step with the property name and the
					' Parameters member, because it is what ties this filter to its column. Each
					' filter starts with Operand.Equal.
					Dim where As WhereParameter = New WhereParameter("Num_pfhr", Parameters.Num_pfhr, WhereParameter.Operand.Equal)
					' The filter is registered against the entity's QuerySource, so it belongs to
					' whatever source the entity is querying at that moment.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned object is the same one now held by the query. A value or
					' setting applied to it afterwards acts on the registered filter.
					Return where
				End Get
			End Property

			''' <summary>
			''' Callers that read this property directly must keep the returned object if they want
			''' to adjust that filter, because a second read registers a separate one.
			''' </summary>
			Public ReadOnly Property NumPfh_pfhr() As WhereParameter
				Get
					' Example: reading NumPfh_pfhr twice in a row builds two WhereParameter
					' objects named NumPfh_pfhr, and the query then holds both.
					Dim where As WhereParameter = New WhereParameter("NumPfh_pfhr", Parameters.NumPfh_pfhr, WhereParameter.Operand.Equal)
					' Registration runs inside the getter, so anything that evaluates this
					' property, including a debugger watch window, adds a filter to the query as a
					' side effect.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DhiPen_pfhr() As WhereParameter
				Get
					' The getter passes no compared value to the constructor. The value for
					' DhiPen_pfhr is supplied afterwards by the caller on the returned object.
					Dim where As WhereParameter = New WhereParameter("DhiPen_pfhr", Parameters.DhiPen_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipTit_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipTit_pfhr", Parameters.TipTit_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFor_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodFor_pfhr", Parameters.CodFor_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRat_pfhr() As WhereParameter
				Get
					' The first argument is a plain string, so a typo in it still compiles. Only
					' the Parameters.CodRat_pfhr reference is checked by the compiler, and the two
					' must keep naming the same column.
					Dim where As WhereParameter = New WhereParameter("CodRat_pfhr", Parameters.CodRat_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCcu_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodCcu_pfhr", Parameters.CodCcu_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPrj_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodPrj_pfhr", Parameters.CodPrj_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFas_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodFas_pfhr", Parameters.CodFas_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRed_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodRed_pfhr", Parameters.CodRed_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CtaFin_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CtaFin_pfhr", Parameters.CtaFin_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipTis_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipTis_pfhr", Parameters.TipTis_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCif_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodCif_pfhr", Parameters.CodCif_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTrs_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodTrs_pfhr", Parameters.CodTrs_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SerNfi_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("SerNfi_pfhr", Parameters.SerNfi_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VncTit_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VncTit_pfhr", Parameters.VncTit_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipCol_pfhr() As WhereParameter
				Get
					' The cached WhereClause.TipCol_pfhr property reaches this getter through
					' TearOff on its first read after a reset. Whatever this getter builds is what
					' that property stores and hands back until the next reset.
					Dim where As WhereParameter = New WhereParameter("TipCol_pfhr", Parameters.TipCol_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCad_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCad_pfhr", Parameters.NumCad_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCal_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodCal_pfhr", Parameters.CodCal_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IniPer_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IniPer_pfhr", Parameters.IniPer_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IniFer_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IniFer_pfhr", Parameters.IniFer_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DatDem_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DatDem_pfhr", Parameters.DatDem_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodDep_pfhr", Parameters.CodDep_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodSin_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodSin_pfhr", Parameters.CodSin_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RatGps_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RatGps_pfhr", Parameters.RatGps_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StsOpr_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("StsOpr_pfhr", Parameters.StsOpr_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipAgr_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipAgr_pfhr", Parameters.TipAgr_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNtg_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodNtg_pfhr", Parameters.CodNtg_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRat_pfhr() As WhereParameter
				Get
					' The operand is always Equal here and the getter offers no choice. Any other
					' comparison on ValRat_pfhr has to be set on the returned object, which is
					' already the instance held by the query.
					Dim where As WhereParameter = New WhereParameter("ValRat_pfhr", Parameters.ValRat_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumTit_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumTit_pfhr", Parameters.NumTit_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OriGps_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OriGps_pfhr", Parameters.OriGps_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOem_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodOem_pfhr", Parameters.CodOem_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DatEnt_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DatEnt_pfhr", Parameters.DatEnt_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DatEmi_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DatEmi_pfhr", Parameters.DatEmi_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ModPag_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ModPag_pfhr", Parameters.ModPag_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FilSap_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("FilSap_pfhr", Parameters.FilSap_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipCif_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipCif_pfhr", Parameters.TipCif_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodUsu_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodUsu_pfhr", Parameters.CodUsu_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_pfhr", Parameters.UsrCad_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DtCad_pfhr", Parameters.DtCad_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Status_pfhr", Parameters.Status_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LogErros_pfhr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("LogErros_pfhr", Parameters.LogErros_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_pfhr() As WhereParameter
				Get
					' Like the other getters in this class, this one does not look for an
					' Anexos_pfhr filter already in the query. Avoiding duplicates is left to the
					' WhereClause cache and the flush in WhereClauseReset.
					Dim where As WhereParameter = New WhereParameter("Anexos_pfhr", Parameters.Anexos_pfhr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class
#End Region	

#Region "Members"		

		''' <summary>
		''' This clears every filter. Both halves are needed: the cached fields and the query's
		''' parameter list have to be emptied together, or they drift apart.
		''' </summary>
		Public Sub WhereClauseReset()

			' Setting a cached field back to Nothing re-arms its lazy property, so the next read
			' creates and registers a fresh parameter. If a field were left set, the next read
			' would return a parameter already flushed from the query, and values set on it would
			' not reach the query. A new column added to this class needs its field cleared here
			' as well.
			_Num_pfhr_W = Nothing
			' Each line clears one column's cached filter. No field depends on another, so their
			' order does not matter. What matters is that all of them are cleared in the same call
			' as the flush.
			_NumPfh_pfhr_W = Nothing
			_DhiPen_pfhr_W = Nothing
			_TipTit_pfhr_W = Nothing
			_CodFor_pfhr_W = Nothing
			_CodRat_pfhr_W = Nothing
			_CodCcu_pfhr_W = Nothing
			_CodPrj_pfhr_W = Nothing
			_CodFas_pfhr_W = Nothing
			_CodRed_pfhr_W = Nothing
			_CtaFin_pfhr_W = Nothing
			_TipTis_pfhr_W = Nothing
			_CodCif_pfhr_W = Nothing
			_CodTrs_pfhr_W = Nothing
			_SerNfi_pfhr_W = Nothing
			_VncTit_pfhr_W = Nothing
			' Example: after WhereClause.TipCol_pfhr is read once, this field holds that parameter
			' and the query has one TipCol_pfhr filter. After the reset the field is Nothing and
			' the query is flushed, so the next read registers exactly one new filter.
			_TipCol_pfhr_W = Nothing
			_NumCad_pfhr_W = Nothing
			_CodCal_pfhr_W = Nothing
			_IniPer_pfhr_W = Nothing
			_IniFer_pfhr_W = Nothing
			_DatDem_pfhr_W = Nothing
			_CodDep_pfhr_W = Nothing
			_CodSin_pfhr_W = Nothing
			_RatGps_pfhr_W = Nothing
			_StsOpr_pfhr_W = Nothing
			_TipAgr_pfhr_W = Nothing
			_CodNtg_pfhr_W = Nothing
			_ValRat_pfhr_W = Nothing
			_NumTit_pfhr_W = Nothing
			_OriGps_pfhr_W = Nothing
			_CodOem_pfhr_W = Nothing
			_DatEnt_pfhr_W = Nothing
			_DatEmi_pfhr_W = Nothing
			_ModPag_pfhr_W = Nothing
			_FilSap_pfhr_W = Nothing
			_TipCif_pfhr_W = Nothing
			_CodUsu_pfhr_W = Nothing
			_UsrCad_pfhr_W = Nothing
			_DtCad_pfhr_W = Nothing
			_Status_pfhr_W = Nothing
			_LogErros_pfhr_W = Nothing
			' Clearing fields only affects parameters that came through the cached properties. A
			' parameter a caller took straight from TearOff has no field here, so the flush below
			' is what removes it from the query.
			_Anexos_pfhr_W = Nothing
			' Without the flush, the old parameters would stay in the query. The next read of a
			' re-armed property would then add a second parameter for the same column beside the
			' stale one.
			_entity.Query.FlushWhereParameters()

		End Sub
	
#End Region	

#Region "TipCol_pfhr"

		''' <summary>
		''' This is a lazy, cached filter. The first read creates the parameter through TearOff and
		''' registers it on the query. Later reads return that same instance, so the column is added
		''' at most once until WhereClauseReset. The other column properties below follow the same
		''' rule.
		''' </summary>
		Public ReadOnly Property TipCol_pfhr() As WhereParameter 
			Get 
				' Nothing here means "not registered in the current query". This is the state
				' WhereClauseReset puts the field back into.
				If _TipCol_pfhr_W Is Nothing Then
					' The assignment sits only on the Nothing branch, so TearOff's getter runs
					' once per reset cycle for this column, and that getter is the step that
					' registers a parameter.
					_TipCol_pfhr_W = TearOff.TipCol_pfhr
				End If
				' Both paths end here, so a caller always receives the object stored in the field,
				' the same instance the query holds.
				Return _TipCol_pfhr_W
			End Get
		End Property

#End Region	

#Region "NumCad_pfhr"

		Public ReadOnly Property NumCad_pfhr() As WhereParameter 
			Get 
				If _NumCad_pfhr_W Is Nothing Then
					' Example: reading NumCad_pfhr three times before a reset calls
					' TearOff.NumCad_pfhr once and returns the same object three times, leaving
					' one NumCad_pfhr filter in the query.
					_NumCad_pfhr_W = TearOff.NumCad_pfhr
				End If
				Return _NumCad_pfhr_W
			End Get
		End Property

#End Region	

#Region "CodCal_pfhr"

		Public ReadOnly Property CodCal_pfhr() As WhereParameter 
			Get 
				' A value set on the returned CodCal_pfhr object persists across later reads,
				' because the same instance comes back until WhereClauseReset clears the field.
				If _CodCal_pfhr_W Is Nothing Then
					_CodCal_pfhr_W = TearOff.CodCal_pfhr
				End If
				Return _CodCal_pfhr_W
			End Get
		End Property

#End Region	

#Region "IniPer_pfhr"

		Public ReadOnly Property IniPer_pfhr() As WhereParameter 
			Get 
				If _IniPer_pfhr_W Is Nothing Then
					_IniPer_pfhr_W = TearOff.IniPer_pfhr
				End If
				Return _IniPer_pfhr_W
			End Get
		End Property

#End Region	

#Region "IniFer_pfhr"

		Public ReadOnly Property IniFer_pfhr() As WhereParameter 
			Get 
				If _IniFer_pfhr_W Is Nothing Then
					_IniFer_pfhr_W = TearOff.IniFer_pfhr
				End If
				Return _IniFer_pfhr_W
			End Get
		End Property

#End Region	

#Region "DatDem_pfhr"

		Public ReadOnly Property DatDem_pfhr() As WhereParameter 
			Get 
				If _DatDem_pfhr_W Is Nothing Then
					' DatDem_pfhr follows the same lazy rule. Reading it only to check whether it
					' has a value still creates and registers a filter when the field is Nothing.
					_DatDem_pfhr_W = TearOff.DatDem_pfhr
				End If
				Return _DatDem_pfhr_W
			End Get
		End Property

#End Region	

#Region "CodDep_pfhr"

		Public ReadOnly Property CodDep_pfhr() As WhereParameter 
			Get 
				If _CodDep_pfhr_W Is Nothing Then
					_CodDep_pfhr_W = TearOff.CodDep_pfhr
				End If
				Return _CodDep_pfhr_W
			End Get
		End Property

#End Region	

#Region "CodSin_pfhr"

		Public ReadOnly Property CodSin_pfhr() As WhereParameter 
			Get 
				If _CodSin_pfhr_W Is Nothing Then
					_CodSin_pfhr_W = TearOff.CodSin_pfhr
				End If
				Return _CodSin_pfhr_W
			End Get
		End Property

#End Region	

#Region "RatGps_pfhr"

		Public ReadOnly Property RatGps_pfhr() As WhereParameter 
			Get 
				If _RatGps_pfhr_W Is Nothing Then
					' The cached property and the TearOff getter share the name RatGps_pfhr, so
					' callers must choose deliberately. This one registers once per cycle, while
					' TearOff.RatGps_pfhr registers on every read.
					_RatGps_pfhr_W = TearOff.RatGps_pfhr
				End If
				Return _RatGps_pfhr_W
			End Get
		End Property

#End Region	

#Region "StsOpr_pfhr"

		Public ReadOnly Property StsOpr_pfhr() As WhereParameter 
			Get 
				If _StsOpr_pfhr_W Is Nothing Then
					_StsOpr_pfhr_W = TearOff.StsOpr_pfhr
				End If
				Return _StsOpr_pfhr_W
			End Get
		End Property

#End Region	

#Region "TipAgr_pfhr"

		Public ReadOnly Property TipAgr_pfhr() As WhereParameter 
			Get 
				If _TipAgr_pfhr_W Is Nothing Then
					_TipAgr_pfhr_W = TearOff.TipAgr_pfhr
				End If
				Return _TipAgr_pfhr_W
			End Get
		End Property

#End Region	

#Region "CodNtg_pfhr"

		Public ReadOnly Property CodNtg_pfhr() As WhereParameter 
			Get 
				If _CodNtg_pfhr_W Is Nothing Then
					_CodNtg_pfhr_W = TearOff.CodNtg_pfhr
				End If
				Return _CodNtg_pfhr_W
			End Get
		End Property

#End Region	

#Region "ValRat_pfhr"

		Public ReadOnly Property ValRat_pfhr() As WhereParameter 
			Get 
				If _ValRat_pfhr_W Is Nothing Then
					' If TearOff.ValRat_pfhr throws, for example because the clause's entity is
					' Nothing, the field is never assigned. It stays Nothing and the next read
					' tries again.
					_ValRat_pfhr_W = TearOff.ValRat_pfhr
				End If
				Return _ValRat_pfhr_W
			End Get
		End Property

#End Region	

#Region "NumTit_pfhr"

		Public ReadOnly Property NumTit_pfhr() As WhereParameter 
			Get 
				If _NumTit_pfhr_W Is Nothing Then
					_NumTit_pfhr_W = TearOff.NumTit_pfhr
				End If
				Return _NumTit_pfhr_W
			End Get
		End Property

#End Region	

#Region "OriGps_pfhr"

		Public ReadOnly Property OriGps_pfhr() As WhereParameter 
			Get 
				If _OriGps_pfhr_W Is Nothing Then
					_OriGps_pfhr_W = TearOff.OriGps_pfhr
				End If
				Return _OriGps_pfhr_W
			End Get
		End Property

#End Region	

#Region "CodOem_pfhr"

		Public ReadOnly Property CodOem_pfhr() As WhereParameter 
			Get 
				If _CodOem_pfhr_W Is Nothing Then
					_CodOem_pfhr_W = TearOff.CodOem_pfhr
				End If
				Return _CodOem_pfhr_W
			End Get
		End Property

#End Region	

#Region "DatEnt_pfhr"

		Public ReadOnly Property DatEnt_pfhr() As WhereParameter 
			Get 
				If _DatEnt_pfhr_W Is Nothing Then
					_DatEnt_pfhr_W = TearOff.DatEnt_pfhr
				End If
				Return _DatEnt_pfhr_W
			End Get
		End Property

#End Region	

#Region "DatEmi_pfhr"

		Public ReadOnly Property DatEmi_pfhr() As WhereParameter 
			Get 
				If _DatEmi_pfhr_W Is Nothing Then
					' The test is Is Nothing, so the cache refills only after WhereClauseReset or
					' on a clause's first use. Setting values on the returned DatEmi_pfhr object
					' never changes whether the field is filled.
					_DatEmi_pfhr_W = TearOff.DatEmi_pfhr
				End If
				Return _DatEmi_pfhr_W
			End Get
		End Property

#End Region	

#Region "ModPag_pfhr"

		Public ReadOnly Property ModPag_pfhr() As WhereParameter 
			Get 
				If _ModPag_pfhr_W Is Nothing Then
					_ModPag_pfhr_W = TearOff.ModPag_pfhr
				End If
				Return _ModPag_pfhr_W
			End Get
		End Property

#End Region	

#Region "FilSap_pfhr"

		Public ReadOnly Property FilSap_pfhr() As WhereParameter 
			Get 
				If _FilSap_pfhr_W Is Nothing Then
					_FilSap_pfhr_W = TearOff.FilSap_pfhr
				End If
				Return _FilSap_pfhr_W
			End Get
		End Property

#End Region	

#Region "TipCif_pfhr"

		Public ReadOnly Property TipCif_pfhr() As WhereParameter 
			Get 
				If _TipCif_pfhr_W Is Nothing Then
					_TipCif_pfhr_W = TearOff.TipCif_pfhr
				End If
				Return _TipCif_pfhr_W
			End Get
		End Property

#End Region	

#Region "CodUsu_pfhr"

		Public ReadOnly Property CodUsu_pfhr() As WhereParameter 
			Get 
				If _CodUsu_pfhr_W Is Nothing Then
					' Example: reading CodUsu_pfhr, then calling WhereClauseReset, then reading it
					' again yields two different objects. The first was flushed from the query and
					' no longer affects it, and only the second is registered.
					_CodUsu_pfhr_W = TearOff.CodUsu_pfhr
				End If
				Return _CodUsu_pfhr_W
			End Get
		End Property

#End Region	

#Region "UsrCad_pfhr"

		Public ReadOnly Property UsrCad_pfhr() As WhereParameter 
			Get 
				If _UsrCad_pfhr_W Is Nothing Then
					_UsrCad_pfhr_W = TearOff.UsrCad_pfhr
				End If
				Return _UsrCad_pfhr_W
			End Get
		End Property

#End Region	

#Region "DtCad_pfhr"

		Public ReadOnly Property DtCad_pfhr() As WhereParameter 
			Get 
				If _DtCad_pfhr_W Is Nothing Then
					_DtCad_pfhr_W = TearOff.DtCad_pfhr
				End If
				Return _DtCad_pfhr_W
			End Get
		End Property

#End Region	

#Region "Status_pfhr"

		Public ReadOnly Property Status_pfhr() As WhereParameter 
			Get 
				If _Status_pfhr_W Is Nothing Then
					_Status_pfhr_W = TearOff.Status_pfhr
				End If
				Return _Status_pfhr_W
			End Get
		End Property

#End Region	

#Region "LogErros_pfhr"

		Public ReadOnly Property LogErros_pfhr() As WhereParameter 
			Get 
				If _LogErros_pfhr_W Is Nothing Then
					' The cached LogErros_pfhr filter survives until WhereClauseReset. A clause
					' reused for a second query without a reset carries this filter over into that
					' query.
					_LogErros_pfhr_W = TearOff.LogErros_pfhr
				End If
				Return _LogErros_pfhr_W
			End Get
		End Property

#End Region	

#Region "Anexos_pfhr"

		Public ReadOnly Property Anexos_pfhr() As WhereParameter 
			Get 
				If _Anexos_pfhr_W Is Nothing Then
					' Anexos_pfhr is the last column in both the TearOff class and
					' WhereClauseReset. A column added after it needs a TearOff getter, a cached
					' property built like this one, and a backing field cleared in the reset.
					_Anexos_pfhr_W = TearOff.Anexos_pfhr
				End If
				' Returning the field rather than the TearOff result keeps this property and
				' WhereClauseReset working on the same reference. That shared reference is what
				' lets the reset re-arm the cache.
				Return _Anexos_pfhr_W
			End Get
		End Property

#End Region	

	End Class	

#End Region	

End Class
