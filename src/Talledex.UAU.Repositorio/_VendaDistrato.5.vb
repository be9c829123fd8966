' Builds equality filters on the distrato columns for an entity's query, and declares more column
' fields for the entity. WhereClause wraps a BusinessEntity, and its per-column properties each
' get a WhereParameter from one shared TearOffWhereParameter and cache it. As a result, a column
' read through WhereClause is added to the entity's Query at most once until a reset. The tear-off
' getters do the work: each read builds a new Equal parameter named after the column and registers
' it with Query under the entity's QuerySource. WhereClauseReset drops all cached parameters and
' flushes the query's where list, so the next read registers a fresh parameter.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _VendaDistrato
	Inherits SqlClientEntity

		Partial Private Class MyFields

 		''' <summary>
 		''' One UAUADODB.Field per table column, named after that column. Together with the rest of
 		''' the partial MyFields class, these hold the field objects for the entity's record.
 		''' </summary>
 		Public Property ComPlanoIdxParc_vdd As UAUADODB.Field
 		Public Property CodIdxParc_vdd As UAUADODB.Field
 		Public Property CorrigirCustaSeg_vdd As UAUADODB.Field
 		Public Property DevPorcMin_vdd As UAUADODB.Field
 		Public Property PorcMinRec_vdd As UAUADODB.Field
 		Public Property AbaterCustaSeg_vdd As UAUADODB.Field
 		Public Property AbaterDesc_vdd As UAUADODB.Field
 		Public Property NumParcDev_vdd As UAUADODB.Field
 		Public Property ValTotDistrato_vdd As UAUADODB.Field
 		Public Property ValCessao_vdd As UAUADODB.Field
 		Public Property Anexos_vdd As UAUADODB.Field
 		Public Property DataVenc_vdd As UAUADODB.Field
 		Public Property FrequenciaDia_vdd As UAUADODB.Field
 		Public Property GerarProcPgto_vdd As UAUADODB.Field
 		Public Property TipoDistrato_vdd As UAUADODB.Field
 		Public Property DataAssinatura_vdd As UAUADODB.Field
 		Public Property CategDistrato_vdd As UAUADODB.Field
 		Public Property PermitirGerarProcDistNaoAprov_vdd As UAUADODB.Field
 		Public Property EmpresaBanco_vdd As UAUADODB.Field
 		Public Property NumeroBanco_vdd As UAUADODB.Field
 		Public Property ContaBanco_vdd As UAUADODB.Field
 		Public Property Num_vdd As UAUADODB.Field
 		Public Property TipoAditivo_vdd As UAUADODB.Field
		End Class
		<System.Runtime.InteropServices.ComVisible(false)>
Partial Public Class WhereClause

		''' <summary>
		''' The entity passed in supplies both the Query that collects where parameters and the
		''' QuerySource they are filed under. No null check is made here, so a Nothing entity only
		''' fails later, when a column property first reaches _entity.Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Creates the tear-off on first access and reuses it afterward, so each WhereClause owns
		''' exactly one TearOffWhereParameter. That tear-off keeps a back-reference to this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' The lazy check means no tear-off is created until a column filter is actually
				' requested.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "WhereParameter TearOff's"
<System.Runtime.InteropServices.ComVisible(false)>
Partial Public Class TearOffWhereParameter

		''' <summary>
		''' The tear-off reaches the entity only through this clause reference, using
		''' _clause._entity. It holds no cache of its own.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

		''' <summary>
		''' Unlike the cached properties on WhereClause, this getter has a side effect on each read.
		''' For example, reading TearOff.Empresa_vdd twice adds two separate Empresa_vdd conditions
		''' to the query.
		''' </summary>
		Public ReadOnly Property Empresa_vdd() As WhereParameter
			Get
				' The column name string must match the database column, and the parameter comes
				' from the shared Parameters set for that column. The operand starts as Equal.
				Dim where As WhereParameter = New WhereParameter("Empresa_vdd", Parameters.Empresa_vdd, WhereParameter.Operand.Equal)
				' Registration happens before the parameter is returned and before the caller sets
				' any value on it. The query therefore holds the same object the caller goes on to
				' fill in.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' Returning the registered instance lets the caller set its value or operand
				' afterward, while the query still refers to it.
				Return where
			End Get
		End Property

		''' <summary>
		''' Same build-register-return steps as Empresa_vdd, here for the Obra_vdd column.
		''' </summary>
		Public ReadOnly Property Obra_vdd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Obra_vdd", Parameters.Obra_vdd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVend_vdd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumVend_vdd", Parameters.NumVend_vdd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVhist_vdd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumVhist_vdd", Parameters.NumVhist_vdd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Date columns use the same Equal operand, so by default the filter matches an exact date
		''' value.
		''' </summary>
		Public ReadOnly Property DataCalculo_vdd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataCalculo_vdd", Parameters.DataCalculo_vdd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_vdd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataCad_vdd", Parameters.DataCad_vdd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_vdd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UsrCad_vdd", Parameters.UsrCad_vdd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Set once in the constructor and never reassigned, so a tear-off stays bound to the
		''' clause that created it.
		''' </summary>
		Private _clause as WhereClause
	End Class
#End Region	

	''' <summary>
	''' This is the normal entry point for filtering on a column. Example: the first read finds
	''' _Empresa_vdd_W is Nothing, calls TearOff.Empresa_vdd, registers one Empresa_vdd parameter
	''' and stores it. A second read returns that same stored object, so the query still holds a
	''' single Empresa_vdd condition.
	''' </summary>
	Public ReadOnly Property Empresa_vdd() As WhereParameter 
		Get
			' A Nothing field is the sign that this column has no parameter registered through
			' this clause since construction or the last reset.
			If _Empresa_vdd_W Is Nothing Then
				_Empresa_vdd_W = TearOff.Empresa_vdd
			End If
			Return _Empresa_vdd_W
		End Get
	End Property

	Public ReadOnly Property Obra_vdd() As WhereParameter 
		Get
			If _Obra_vdd_W Is Nothing Then
				_Obra_vdd_W = TearOff.Obra_vdd
			End If
			Return _Obra_vdd_W
		End Get
	End Property

	Public ReadOnly Property NumVend_vdd() As WhereParameter 
		Get
			If _NumVend_vdd_W Is Nothing Then
				_NumVend_vdd_W = TearOff.NumVend_vdd
			End If
			Return _NumVend_vdd_W
		End Get
	End Property

	Public ReadOnly Property NumVhist_vdd() As WhereParameter 
		Get
			If _NumVhist_vdd_W Is Nothing Then
				_NumVhist_vdd_W = TearOff.NumVhist_vdd
			End If
			Return _NumVhist_vdd_W
		End Get
	End Property

	Public ReadOnly Property DataCalculo_vdd() As WhereParameter 
		Get
			If _DataCalculo_vdd_W Is Nothing Then
				_DataCalculo_vdd_W = TearOff.DataCalculo_vdd
			End If
			Return _DataCalculo_vdd_W
		End Get
	End Property

	Public ReadOnly Property DataCad_vdd() As WhereParameter 
		Get
			If _DataCad_vdd_W Is Nothing Then
				_DataCad_vdd_W = TearOff.DataCad_vdd
			End If
			Return _DataCad_vdd_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_vdd() As WhereParameter 
		Get
			If _UsrCad_vdd_W Is Nothing Then
				_UsrCad_vdd_W = TearOff.UsrCad_vdd
			End If
			Return _UsrCad_vdd_W
		End Get
	End Property

	''' <summary>
	''' From here on, each property follows the same cache-then-delegate pattern and relies on a
	''' TearOff member of the same name.
	''' </summary>
	Public ReadOnly Property DataAprov_vdd() As WhereParameter 
		Get
			If _DataAprov_vdd_W Is Nothing Then
				_DataAprov_vdd_W = TearOff.DataAprov_vdd
			End If
			Return _DataAprov_vdd_W
		End Get
	End Property

	Public ReadOnly Property UsrAprov_vdd() As WhereParameter 
		Get
			If _UsrAprov_vdd_W Is Nothing Then
				_UsrAprov_vdd_W = TearOff.UsrAprov_vdd
			End If
			Return _UsrAprov_vdd_W
		End Get
	End Property

	Public ReadOnly Property StatusAprov_vdd() As WhereParameter 
		Get
			If _StatusAprov_vdd_W Is Nothing Then
				_StatusAprov_vdd_W = TearOff.StatusAprov_vdd
			End If
			Return _StatusAprov_vdd_W
		End Get
	End Property

	Public ReadOnly Property EmpresaProc_vdd() As WhereParameter 
		Get
			If _EmpresaProc_vdd_W Is Nothing Then
				_EmpresaProc_vdd_W = TearOff.EmpresaProc_vdd
			End If
			Return _EmpresaProc_vdd_W
		End Get
	End Property

	Public ReadOnly Property ObraProc_vdd() As WhereParameter 
		Get
			If _ObraProc_vdd_W Is Nothing Then
				_ObraProc_vdd_W = TearOff.ObraProc_vdd
			End If
			Return _ObraProc_vdd_W
		End Get
	End Property

	Public ReadOnly Property NumProc_vdd() As WhereParameter 
		Get
			If _NumProc_vdd_W Is Nothing Then
				_NumProc_vdd_W = TearOff.NumProc_vdd
			End If
			Return _NumProc_vdd_W
		End Get
	End Property

	Public ReadOnly Property CorrigirProd_vdd() As WhereParameter 
		Get
			If _CorrigirProd_vdd_W Is Nothing Then
				_CorrigirProd_vdd_W = TearOff.CorrigirProd_vdd
			End If
			Return _CorrigirProd_vdd_W
		End Get
	End Property

	Public ReadOnly Property ComPlanoIdxProd_vdd() As WhereParameter 
		Get
			If _ComPlanoIdxProd_vdd_W Is Nothing Then
				_ComPlanoIdxProd_vdd_W = TearOff.ComPlanoIdxProd_vdd
			End If
			Return _ComPlanoIdxProd_vdd_W
		End Get
	End Property

	Public ReadOnly Property CodIdxProd_vdd() As WhereParameter 
		Get
			If _CodIdxProd_vdd_W Is Nothing Then
				_CodIdxProd_vdd_W = TearOff.CodIdxProd_vdd
			End If
			Return _CodIdxProd_vdd_W
		End Get
	End Property

	Public ReadOnly Property GrupoIdxProd_vdd() As WhereParameter 
		Get
			If _GrupoIdxProd_vdd_W Is Nothing Then
				_GrupoIdxProd_vdd_W = TearOff.GrupoIdxProd_vdd
			End If
			Return _GrupoIdxProd_vdd_W
		End Get
	End Property

	Public ReadOnly Property CorrigirParc_vdd() As WhereParameter 
		Get
			If _CorrigirParc_vdd_W Is Nothing Then
				_CorrigirParc_vdd_W = TearOff.CorrigirParc_vdd
			End If
			Return _CorrigirParc_vdd_W
		End Get
	End Property

	Public ReadOnly Property ComPlanoIdxParc_vdd() As WhereParameter 
		Get
			If _ComPlanoIdxParc_vdd_W Is Nothing Then
				_ComPlanoIdxParc_vdd_W = TearOff.ComPlanoIdxParc_vdd
			End If
			Return _ComPlanoIdxParc_vdd_W
		End Get
	End Property

	Public ReadOnly Property CodIdxParc_vdd() As WhereParameter 
		Get
			If _CodIdxParc_vdd_W Is Nothing Then
				_CodIdxParc_vdd_W = TearOff.CodIdxParc_vdd
			End If
			Return _CodIdxParc_vdd_W
		End Get
	End Property

	Public ReadOnly Property CorrigirCustaSeg_vdd() As WhereParameter 
		Get
			If _CorrigirCustaSeg_vdd_W Is Nothing Then
				_CorrigirCustaSeg_vdd_W = TearOff.CorrigirCustaSeg_vdd
			End If
			Return _CorrigirCustaSeg_vdd_W
		End Get
	End Property

	Public ReadOnly Property DevPorcMin_vdd() As WhereParameter 
		Get
			If _DevPorcMin_vdd_W Is Nothing Then
				_DevPorcMin_vdd_W = TearOff.DevPorcMin_vdd
			End If
			Return _DevPorcMin_vdd_W
		End Get
	End Property

	Public ReadOnly Property PorcMinRec_vdd() As WhereParameter 
		Get
			If _PorcMinRec_vdd_W Is Nothing Then
				_PorcMinRec_vdd_W = TearOff.PorcMinRec_vdd
			End If
			Return _PorcMinRec_vdd_W
		End Get
	End Property

	Public ReadOnly Property AbaterCustaSeg_vdd() As WhereParameter 
		Get
			If _AbaterCustaSeg_vdd_W Is Nothing Then
				_AbaterCustaSeg_vdd_W = TearOff.AbaterCustaSeg_vdd
			End If
			Return _AbaterCustaSeg_vdd_W
		End Get
	End Property

	Public ReadOnly Property AbaterDesc_vdd() As WhereParameter 
		Get
			If _AbaterDesc_vdd_W Is Nothing Then
				_AbaterDesc_vdd_W = TearOff.AbaterDesc_vdd
			End If
			Return _AbaterDesc_vdd_W
		End Get
	End Property

	Public ReadOnly Property NumParcDev_vdd() As WhereParameter 
		Get
			If _NumParcDev_vdd_W Is Nothing Then
				_NumParcDev_vdd_W = TearOff.NumParcDev_vdd
			End If
			Return _NumParcDev_vdd_W
		End Get
	End Property

	''' <summary>
	''' Value columns such as this total are also filtered by equality unless the caller changes the
	''' returned parameter.
	''' </summary>
	Public ReadOnly Property ValTotDistrato_vdd() As WhereParameter 
		Get
			If _ValTotDistrato_vdd_W Is Nothing Then
				_ValTotDistrato_vdd_W = TearOff.ValTotDistrato_vdd
			End If
			Return _ValTotDistrato_vdd_W
		End Get
	End Property

	Public ReadOnly Property ValCessao_vdd() As WhereParameter 
		Get
			If _ValCessao_vdd_W Is Nothing Then
				_ValCessao_vdd_W = TearOff.ValCessao_vdd
			End If
			Return _ValCessao_vdd_W
		End Get
	End Property

	Public ReadOnly Property Anexos_vdd() As WhereParameter 
		Get
			If _Anexos_vdd_W Is Nothing Then
				_Anexos_vdd_W = TearOff.Anexos_vdd
			End If
			Return _Anexos_vdd_W
		End Get
	End Property

	Public ReadOnly Property DataVenc_vdd() As WhereParameter 
		Get
			If _DataVenc_vdd_W Is Nothing Then
				_DataVenc_vdd_W = TearOff.DataVenc_vdd
			End If
			Return _DataVenc_vdd_W
		End Get
	End Property

	Public ReadOnly Property FrequenciaDia_vdd() As WhereParameter 
		Get
			If _FrequenciaDia_vdd_W Is Nothing Then
				_FrequenciaDia_vdd_W = TearOff.FrequenciaDia_vdd
			End If
			Return _FrequenciaDia_vdd_W
		End Get
	End Property

	Public ReadOnly Property GerarProcPgto_vdd() As WhereParameter 
		Get
			If _GerarProcPgto_vdd_W Is Nothing Then
				_GerarProcPgto_vdd_W = TearOff.GerarProcPgto_vdd
			End If
			Return _GerarProcPgto_vdd_W
		End Get
	End Property

	Public ReadOnly Property TipoDistrato_vdd() As WhereParameter 
		Get
			If _TipoDistrato_vdd_W Is Nothing Then
				_TipoDistrato_vdd_W = TearOff.TipoDistrato_vdd
			End If
			Return _TipoDistrato_vdd_W
		End Get
	End Property

	Public ReadOnly Property DataAssinatura_vdd() As WhereParameter 
		Get
			If _DataAssinatura_vdd_W Is Nothing Then
				_DataAssinatura_vdd_W = TearOff.DataAssinatura_vdd
			End If
			Return _DataAssinatura_vdd_W
		End Get
	End Property

	Public ReadOnly Property CategDistrato_vdd() As WhereParameter 
		Get
			If _CategDistrato_vdd_W Is Nothing Then
				_CategDistrato_vdd_W = TearOff.CategDistrato_vdd
			End If
			Return _CategDistrato_vdd_W
		End Get
	End Property

	Public ReadOnly Property PermitirGerarProcDistNaoAprov_vdd() As WhereParameter 
		Get
			If _PermitirGerarProcDistNaoAprov_vdd_W Is Nothing Then
				_PermitirGerarProcDistNaoAprov_vdd_W = TearOff.PermitirGerarProcDistNaoAprov_vdd
			End If
			Return _PermitirGerarProcDistNaoAprov_vdd_W
		End Get
	End Property

	Public ReadOnly Property EmpresaBanco_vdd() As WhereParameter 
		Get
			If _EmpresaBanco_vdd_W Is Nothing Then
				_EmpresaBanco_vdd_W = TearOff.EmpresaBanco_vdd
			End If
			Return _EmpresaBanco_vdd_W
		End Get
	End Property

	Public ReadOnly Property NumeroBanco_vdd() As WhereParameter 
		Get
			If _NumeroBanco_vdd_W Is Nothing Then
				_NumeroBanco_vdd_W = TearOff.NumeroBanco_vdd
			End If
			Return _NumeroBanco_vdd_W
		End Get
	End Property

	Public ReadOnly Property ContaBanco_vdd() As WhereParameter 
		Get
			If _ContaBanco_vdd_W Is Nothing Then
				_ContaBanco_vdd_W = TearOff.ContaBanco_vdd
			End If
			Return _ContaBanco_vdd_W
		End Get
	End Property

	Public ReadOnly Property Num_vdd() As WhereParameter 
		Get
			If _Num_vdd_W Is Nothing Then
				_Num_vdd_W = TearOff.Num_vdd
			End If
			Return _Num_vdd_W
		End Get
	End Property

	''' <summary>
	''' This is the last column property; WhereClauseReset clears its field along with all the
	''' others.
	''' </summary>
	Public ReadOnly Property TipoAditivo_vdd() As WhereParameter 
		Get
			If _TipoAditivo_vdd_W Is Nothing Then
				_TipoAditivo_vdd_W = TearOff.TipoAditivo_vdd
			End If
			Return _TipoAditivo_vdd_W
		End Get
	End Property

		''' <summary>
		''' Cache fields, one per column property. Each starts as Nothing and is filled on first
		''' read of its property, which keeps a column from being registered twice through
		''' WhereClause.
		''' </summary>
		Private _Empresa_vdd_W As WhereParameter = Nothing
		Private _Obra_vdd_W As WhereParameter = Nothing
		Private _NumVend_vdd_W As WhereParameter = Nothing
		Private _NumVhist_vdd_W As WhereParameter = Nothing
		Private _DataCalculo_vdd_W As WhereParameter = Nothing
		Private _DataCad_vdd_W As WhereParameter = Nothing
		Private _UsrCad_vdd_W As WhereParameter = Nothing
		Private _DataAprov_vdd_W As WhereParameter = Nothing
		Private _UsrAprov_vdd_W As WhereParameter = Nothing
		Private _StatusAprov_vdd_W As WhereParameter = Nothing
		Private _EmpresaProc_vdd_W As WhereParameter = Nothing
		Private _ObraProc_vdd_W As WhereParameter = Nothing
		Private _NumProc_vdd_W As WhereParameter = Nothing
		Private _CorrigirProd_vdd_W As WhereParameter = Nothing
		Private _ComPlanoIdxProd_vdd_W As WhereParameter = Nothing
		Private _CodIdxProd_vdd_W As WhereParameter = Nothing
		Private _GrupoIdxProd_vdd_W As WhereParameter = Nothing
		Private _CorrigirParc_vdd_W As WhereParameter = Nothing
		Private _ComPlanoIdxParc_vdd_W As WhereParameter = Nothing
		Private _CodIdxParc_vdd_W As WhereParameter = Nothing
		Private _CorrigirCustaSeg_vdd_W As WhereParameter = Nothing
		Private _DevPorcMin_vdd_W As WhereParameter = Nothing
		Private _PorcMinRec_vdd_W As WhereParameter = Nothing
		Private _AbaterCustaSeg_vdd_W As WhereParameter = Nothing
		Private _AbaterDesc_vdd_W As WhereParameter = Nothing
		Private _NumParcDev_vdd_W As WhereParameter = Nothing
		Private _ValTotDistrato_vdd_W As WhereParameter = Nothing
		Private _ValCessao_vdd_W As WhereParameter = Nothing
		Private _Anexos_vdd_W As WhereParameter = Nothing
		Private _DataVenc_vdd_W As WhereParameter = Nothing
		Private _FrequenciaDia_vdd_W As WhereParameter = Nothing
		Private _GerarProcPgto_vdd_W As WhereParameter = Nothing
		Private _TipoDistrato_vdd_W As WhereParameter = Nothing
		Private _DataAssinatura_vdd_W As WhereParameter = Nothing
		Private _CategDistrato_vdd_W As WhereParameter = Nothing
		Private _PermitirGerarProcDistNaoAprov_vdd_W As WhereParameter = Nothing
		Private _EmpresaBanco_vdd_W As WhereParameter = Nothing
		Private _NumeroBanco_vdd_W As WhereParameter = Nothing
		Private _ContaBanco_vdd_W As WhereParameter = Nothing
		Private _Num_vdd_W As WhereParameter = Nothing
		''' <summary>
		''' A new column property needs its own cache field here and a matching line in
		''' WhereClauseReset. Otherwise a reset would leave it pointing at a parameter from the
		''' earlier query.
		''' </summary>
		Private _TipoAditivo_vdd_W As WhereParameter = Nothing

		''' <summary>
		''' Shared with the nested tear-off, which reads it through _clause._entity to reach the
		''' query. Nested classes may access this private field.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Filled lazily by the TearOff property; WhereClauseReset leaves it in place, since it
		''' holds no per-query state.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

	''' <summary>
	''' Clears both sides of the filter state: the cached parameters here and the where parameters
	''' held by the entity's query. After this call, a column property read goes back through the
	''' tear-off and registers a new parameter.
	''' </summary>
	Public Sub WhereClauseReset()

		' Nulling the caches first means a later read cannot return a parameter left over from the
		' flushed query. Such a parameter would be an object the new query no longer uses.
		_Empresa_vdd_W = Nothing
		_Obra_vdd_W = Nothing
		_NumVend_vdd_W = Nothing
		_NumVhist_vdd_W = Nothing
		_DataCalculo_vdd_W = Nothing
		_DataCad_vdd_W = Nothing
		_UsrCad_vdd_W = Nothing
		_DataAprov_vdd_W = Nothing
		_UsrAprov_vdd_W = Nothing
		_StatusAprov_vdd_W = Nothing
		_EmpresaProc_vdd_W = Nothing
		_ObraProc_vdd_W = Nothing
		_NumProc_vdd_W = Nothing
		_CorrigirProd_vdd_W = Nothing
		_ComPlanoIdxProd_vdd_W = Nothing
		_CodIdxProd_vdd_W = Nothing
		_GrupoIdxProd_vdd_W = Nothing
		_CorrigirParc_vdd_W = Nothing
		_ComPlanoIdxParc_vdd_W = Nothing
		_CodIdxParc_vdd_W = Nothing
		_CorrigirCustaSeg_vdd_W = Nothing
		_DevPorcMin_vdd_W = Nothing
		_PorcMinRec_vdd_W = Nothing
		_AbaterCustaSeg_vdd_W = Nothing
		_AbaterDesc_vdd_W = Nothing
		_NumParcDev_vdd_W = Nothing
		_ValTotDistrato_vdd_W = Nothing
		_ValCessao_vdd_W = Nothing
		_Anexos_vdd_W = Nothing
		_DataVenc_vdd_W = Nothing
		_FrequenciaDia_vdd_W = Nothing
		_GerarProcPgto_vdd_W = Nothing
		_TipoDistrato_vdd_W = Nothing
		_DataAssinatura_vdd_W = Nothing
		_CategDistrato_vdd_W = Nothing
		_PermitirGerarProcDistNaoAprov_vdd_W = Nothing
		_EmpresaBanco_vdd_W = Nothing
		_NumeroBanco_vdd_W = Nothing
		_ContaBanco_vdd_W = Nothing
		_Num_vdd_W = Nothing
		_TipoAditivo_vdd_W = Nothing
					
		' Flushing the query alone would leave the caches non-empty, and the next property reads
		' would then skip registration. That is why the query is flushed only after all fields are
		' cleared.
		Me._entity.Query.FlushWhereParameters()
			
	End Sub
	
	End Class

End Class
