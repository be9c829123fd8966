' Builds equality filters on the _ControleComissao entity's query and keeps the ADO field
' references for its columns. Each WhereClause property hands out one WhereParameter per column.
' On the first read it asks the TearOffWhereParameter helper for that column, and the helper
' builds a parameter with Operand.Equal and registers it on the owning BusinessEntity's Query
' against its QuerySource. Later reads return the cached object. WhereClauseReset clears the
' cached parameters and flushes the query's where parameters together, so the cache and the query
' stay in step, while MyFields holds one UAUADODB.Field per column behind plain get and set
' accessors.
#Region "Using Directives"
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _ControleComissao
	Inherits SqlClientEntity

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class WhereClause

	''' <summary>
	''' Column filter for Empresa_ctrc. The first read registers an equality condition on the
	''' entity's query and caches it, and every later read until WhereClauseReset returns that same
	''' parameter without adding another condition. The sibling properties below follow this pattern
	''' for their own columns.
	''' </summary>
	Public ReadOnly Property Empresa_ctrc() As WhereParameter 
		Get
			' The cache check keeps the condition from being added twice. TearOff.Empresa_ctrc
			' registers a new parameter on every call, so reading it directly three times would
			' leave three Empresa_ctrc conditions on the query.
			If _Empresa_ctrc_W Is Nothing Then
				_Empresa_ctrc_W = TearOff.Empresa_ctrc
			End If
			Return _Empresa_ctrc_W
		End Get
	End Property

	''' <summary>
	''' Same lazy pattern keyed on CodPes_ctrc. For example, reading CodPes_ctrc twice after a reset
	''' registers one condition on the first read and returns the cached object on the second.
	''' </summary>
	Public ReadOnly Property CodPes_ctrc() As WhereParameter 
		Get
			If _CodPes_ctrc_W Is Nothing Then
				_CodPes_ctrc_W = TearOff.CodPes_ctrc
			End If
			Return _CodPes_ctrc_W
		End Get
	End Property

	Public ReadOnly Property Obra_ctrc() As WhereParameter 
		Get
			If _Obra_ctrc_W Is Nothing Then
				_Obra_ctrc_W = TearOff.Obra_ctrc
			End If
			Return _Obra_ctrc_W
		End Get
	End Property

	Public ReadOnly Property NumVend_ctrc() As WhereParameter 
		Get
			If _NumVend_ctrc_W Is Nothing Then
				_NumVend_ctrc_W = TearOff.NumVend_ctrc
			End If
			Return _NumVend_ctrc_W
		End Get
	End Property

	Public ReadOnly Property NumComissao_ctrc() As WhereParameter 
		Get
			If _NumComissao_ctrc_W Is Nothing Then
				_NumComissao_ctrc_W = TearOff.NumComissao_ctrc
			End If
			Return _NumComissao_ctrc_W
		End Get
	End Property

	Public ReadOnly Property CodCargo_ctrc() As WhereParameter 
		Get
			If _CodCargo_ctrc_W Is Nothing Then
				_CodCargo_ctrc_W = TearOff.CodCargo_ctrc
			End If
			Return _CodCargo_ctrc_W
		End Get
	End Property

	Public ReadOnly Property ValComissao_ctrc() As WhereParameter 
		Get
			If _ValComissao_ctrc_W Is Nothing Then
				_ValComissao_ctrc_W = TearOff.ValComissao_ctrc
			End If
			Return _ValComissao_ctrc_W
		End Get
	End Property

	Public ReadOnly Property DataPgto_ctrc() As WhereParameter 
		Get
			If _DataPgto_ctrc_W Is Nothing Then
				_DataPgto_ctrc_W = TearOff.DataPgto_ctrc
			End If
			Return _DataPgto_ctrc_W
		End Get
	End Property

	Public ReadOnly Property PorcentVenda_ctrc() As WhereParameter 
		Get
			If _PorcentVenda_ctrc_W Is Nothing Then
				_PorcentVenda_ctrc_W = TearOff.PorcentVenda_ctrc
			End If
			Return _PorcentVenda_ctrc_W
		End Get
	End Property

	''' <summary>
	''' Status_ctrc uses the same cache-then-register path; once registered, the condition stays on
	''' the query until WhereClauseReset flushes it, even if the caller stops using the returned
	''' parameter.
	''' </summary>
	Public ReadOnly Property Status_ctrc() As WhereParameter 
		Get
			If _Status_ctrc_W Is Nothing Then
				_Status_ctrc_W = TearOff.Status_ctrc
			End If
			Return _Status_ctrc_W
		End Get
	End Property

	Public ReadOnly Property GerarProcesso_ctrc() As WhereParameter 
		Get
			If _GerarProcesso_ctrc_W Is Nothing Then
				_GerarProcesso_ctrc_W = TearOff.GerarProcesso_ctrc
			End If
			Return _GerarProcesso_ctrc_W
		End Get
	End Property

	Public ReadOnly Property NumProc_ctrc() As WhereParameter 
		Get
			If _NumProc_ctrc_W Is Nothing Then
				_NumProc_ctrc_W = TearOff.NumProc_ctrc
			End If
			Return _NumProc_ctrc_W
		End Get
	End Property

	Public ReadOnly Property DataLiberacao_ctrc() As WhereParameter 
		Get
			If _DataLiberacao_ctrc_W Is Nothing Then
				_DataLiberacao_ctrc_W = TearOff.DataLiberacao_ctrc
			End If
			Return _DataLiberacao_ctrc_W
		End Get
	End Property

	Public ReadOnly Property UsrPagou_ctrc() As WhereParameter 
		Get
			If _UsrPagou_ctrc_W Is Nothing Then
				_UsrPagou_ctrc_W = TearOff.UsrPagou_ctrc
			End If
			Return _UsrPagou_ctrc_W
		End Get
	End Property

	Public ReadOnly Property UsrCancelou_ctrc() As WhereParameter 
		Get
			If _UsrCancelou_ctrc_W Is Nothing Then
				_UsrCancelou_ctrc_W = TearOff.UsrCancelou_ctrc
			End If
			Return _UsrCancelou_ctrc_W
		End Get
	End Property

	Public ReadOnly Property DataCancelou_ctrc() As WhereParameter 
		Get
			If _DataCancelou_ctrc_W Is Nothing Then
				_DataCancelou_ctrc_W = TearOff.DataCancelou_ctrc
			End If
			Return _DataCancelou_ctrc_W
		End Get
	End Property

	Public ReadOnly Property Obs_ctrc() As WhereParameter 
		Get
			If _Obs_ctrc_W Is Nothing Then
				_Obs_ctrc_W = TearOff.Obs_ctrc
			End If
			Return _Obs_ctrc_W
		End Get
	End Property

	Public ReadOnly Property Anexos_ctrc() As WhereParameter 
		Get
			If _Anexos_ctrc_W Is Nothing Then
				_Anexos_ctrc_W = TearOff.Anexos_ctrc
			End If
			Return _Anexos_ctrc_W
		End Get
	End Property

	Public ReadOnly Property EmpresaProc_ctrc() As WhereParameter 
		Get
			If _EmpresaProc_ctrc_W Is Nothing Then
				_EmpresaProc_ctrc_W = TearOff.EmpresaProc_ctrc
			End If
			Return _EmpresaProc_ctrc_W
		End Get
	End Property

	Public ReadOnly Property ObraProc_ctrc() As WhereParameter 
		Get
			If _ObraProc_ctrc_W Is Nothing Then
				_ObraProc_ctrc_W = TearOff.ObraProc_ctrc
			End If
			Return _ObraProc_ctrc_W
		End Get
	End Property

	Public ReadOnly Property DataAcrescimo_ctrc() As WhereParameter 
		Get
			If _DataAcrescimo_ctrc_W Is Nothing Then
				_DataAcrescimo_ctrc_W = TearOff.DataAcrescimo_ctrc
			End If
			Return _DataAcrescimo_ctrc_W
		End Get
	End Property

	Public ReadOnly Property UsrAcrescimo_ctrc() As WhereParameter 
		Get
			If _UsrAcrescimo_ctrc_W Is Nothing Then
				_UsrAcrescimo_ctrc_W = TearOff.UsrAcrescimo_ctrc
			End If
			Return _UsrAcrescimo_ctrc_W
		End Get
	End Property

	''' <summary>
	''' A value column filtered through the same path; as with the other tear-off getters, the
	''' condition is created with the Equal operand.
	''' </summary>
	Public ReadOnly Property ValAcrescimo_ctrc() As WhereParameter 
		Get
			If _ValAcrescimo_ctrc_W Is Nothing Then
				_ValAcrescimo_ctrc_W = TearOff.ValAcrescimo_ctrc
			End If
			Return _ValAcrescimo_ctrc_W
		End Get
	End Property

	Public ReadOnly Property DataDesconto_ctrc() As WhereParameter 
		Get
			If _DataDesconto_ctrc_W Is Nothing Then
				_DataDesconto_ctrc_W = TearOff.DataDesconto_ctrc
			End If
			Return _DataDesconto_ctrc_W
		End Get
	End Property

	Public ReadOnly Property UsrDesconto_ctrc() As WhereParameter 
		Get
			If _UsrDesconto_ctrc_W Is Nothing Then
				_UsrDesconto_ctrc_W = TearOff.UsrDesconto_ctrc
			End If
			Return _UsrDesconto_ctrc_W
		End Get
	End Property

	Public ReadOnly Property ValDesconto_ctrc() As WhereParameter 
		Get
			If _ValDesconto_ctrc_W Is Nothing Then
				_ValDesconto_ctrc_W = TearOff.ValDesconto_ctrc
			End If
			Return _ValDesconto_ctrc_W
		End Get
	End Property

	Public ReadOnly Property PgtoDireto_ctrc() As WhereParameter 
		Get
			If _PgtoDireto_ctrc_W Is Nothing Then
				_PgtoDireto_ctrc_W = TearOff.PgtoDireto_ctrc
			End If
			Return _PgtoDireto_ctrc_W
		End Get
	End Property

	Public ReadOnly Property TipoLanc_ctrc() As WhereParameter 
		Get
			If _TipoLanc_ctrc_W Is Nothing Then
				_TipoLanc_ctrc_W = TearOff.TipoLanc_ctrc
			End If
			Return _TipoLanc_ctrc_W
		End Get
	End Property

	Public ReadOnly Property NumRecibo_ctrc() As WhereParameter 
		Get
			If _NumRecibo_ctrc_W Is Nothing Then
				_NumRecibo_ctrc_W = TearOff.NumRecibo_ctrc
			End If
			Return _NumRecibo_ctrc_W
		End Get
	End Property

	Public ReadOnly Property UsrLiberacao_ctrc() As WhereParameter 
		Get
			If _UsrLiberacao_ctrc_W Is Nothing Then
				_UsrLiberacao_ctrc_W = TearOff.UsrLiberacao_ctrc
			End If
			Return _UsrLiberacao_ctrc_W
		End Get
	End Property

	Public ReadOnly Property EmpresaBanco_ctrc() As WhereParameter 
		Get
			If _EmpresaBanco_ctrc_W Is Nothing Then
				_EmpresaBanco_ctrc_W = TearOff.EmpresaBanco_ctrc
			End If
			Return _EmpresaBanco_ctrc_W
		End Get
	End Property

	Public ReadOnly Property NumeroBanco_ctrc() As WhereParameter 
		Get
			If _NumeroBanco_ctrc_W Is Nothing Then
				_NumeroBanco_ctrc_W = TearOff.NumeroBanco_ctrc
			End If
			Return _NumeroBanco_ctrc_W
		End Get
	End Property

	Public ReadOnly Property ContaBanco_ctrc() As WhereParameter 
		Get
			If _ContaBanco_ctrc_W Is Nothing Then
				_ContaBanco_ctrc_W = TearOff.ContaBanco_ctrc
			End If
			Return _ContaBanco_ctrc_W
		End Get
	End Property

	Public ReadOnly Property DataPrevPgto_ctrc() As WhereParameter 
		Get
			If _DataPrevPgto_ctrc_W Is Nothing Then
				_DataPrevPgto_ctrc_W = TearOff.DataPrevPgto_ctrc
			End If
			Return _DataPrevPgto_ctrc_W
		End Get
	End Property

	Public ReadOnly Property NumParc_ctrc() As WhereParameter 
		Get
			If _NumParc_ctrc_W Is Nothing Then
				_NumParc_ctrc_W = TearOff.NumParc_ctrc
			End If
			Return _NumParc_ctrc_W
		End Get
	End Property

	''' <summary>
	''' The last three columns use the _ctc suffix rather than _ctrc. The property, its backing
	''' field, its reset line and the TearOff member must all use that exact name, and the same lazy
	''' caching applies.
	''' </summary>
	Public ReadOnly Property NumParcGer_ctc() As WhereParameter 
		Get
			If _NumParcGer_ctc_W Is Nothing Then
				_NumParcGer_ctc_W = TearOff.NumParcGer_ctc
			End If
			Return _NumParcGer_ctc_W
		End Get
	End Property

	Public ReadOnly Property TipoPar_ctc() As WhereParameter 
		Get
			If _TipoPar_ctc_W Is Nothing Then
				_TipoPar_ctc_W = TearOff.TipoPar_ctc
			End If
			Return _TipoPar_ctc_W
		End Get
	End Property

	Public ReadOnly Property StatusEscritura_ctc() As WhereParameter 
		Get
			If _StatusEscritura_ctc_W Is Nothing Then
				_StatusEscritura_ctc_W = TearOff.StatusEscritura_ctc
			End If
			Return _StatusEscritura_ctc_W
		End Get
	End Property

		
	''' <summary>
	''' Returns the clause to its empty state. Every cached parameter goes back to Nothing and the
	''' entity's query drops its where parameters, so the next read of any column property registers
	''' a fresh condition.
	''' </summary>
	Public Sub WhereClauseReset()

		' Each field cleared here pairs with a property above. A column cached by a property but
		' left out of this list would keep returning a parameter that the query no longer holds
		' after FlushWhereParameters.
		_Empresa_ctrc_W = Nothing
		_CodPes_ctrc_W = Nothing
		_Obra_ctrc_W = Nothing
		_NumVend_ctrc_W = Nothing
		_NumComissao_ctrc_W = Nothing
		_CodCargo_ctrc_W = Nothing
		_ValComissao_ctrc_W = Nothing
		_DataPgto_ctrc_W = Nothing
		_PorcentVenda_ctrc_W = Nothing
		_Status_ctrc_W = Nothing
		_GerarProcesso_ctrc_W = Nothing
		_NumProc_ctrc_W = Nothing
		_DataLiberacao_ctrc_W = Nothing
		_UsrPagou_ctrc_W = Nothing
		_UsrCancelou_ctrc_W = Nothing
		_DataCancelou_ctrc_W = Nothing
		_Obs_ctrc_W = Nothing
		_Anexos_ctrc_W = Nothing
		_EmpresaProc_ctrc_W = Nothing
		_ObraProc_ctrc_W = Nothing
		_DataAcrescimo_ctrc_W = Nothing
		_UsrAcrescimo_ctrc_W = Nothing
		_ValAcrescimo_ctrc_W = Nothing
		_DataDesconto_ctrc_W = Nothing
		_UsrDesconto_ctrc_W = Nothing
		_ValDesconto_ctrc_W = Nothing
		_PgtoDireto_ctrc_W = Nothing
		_TipoLanc_ctrc_W = Nothing
		_NumRecibo_ctrc_W = Nothing
		_UsrLiberacao_ctrc_W = Nothing
		_EmpresaBanco_ctrc_W = Nothing
		_NumeroBanco_ctrc_W = Nothing
		_ContaBanco_ctrc_W = Nothing
		_DataPrevPgto_ctrc_W = Nothing
		_NumParc_ctrc_W = Nothing
		_NumParcGer_ctc_W = Nothing
		_TipoPar_ctc_W = Nothing
		_StatusEscritura_ctc_W = Nothing
			' Flushing must go with clearing the cache. Clearing alone would leave the old
			' conditions in the query, and flushing alone would leave the properties handing out
			' parameters that are no longer registered.
			Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' Backing cache for Empresa_ctrc; Nothing means no condition for that column has been
	''' registered since construction or the last reset. The fields below carry the same meaning for
	''' their own columns.
	''' </summary>
	Private _Empresa_ctrc_W As WhereParameter = Nothing
	Private _CodPes_ctrc_W As WhereParameter = Nothing
	Private _Obra_ctrc_W As WhereParameter = Nothing
	Private _NumVend_ctrc_W As WhereParameter = Nothing
	Private _NumComissao_ctrc_W As WhereParameter = Nothing
	Private _CodCargo_ctrc_W As WhereParameter = Nothing
	Private _ValComissao_ctrc_W As WhereParameter = Nothing
	Private _DataPgto_ctrc_W As WhereParameter = Nothing
	Private _PorcentVenda_ctrc_W As WhereParameter = Nothing
	Private _Status_ctrc_W As WhereParameter = Nothing
	Private _GerarProcesso_ctrc_W As WhereParameter = Nothing
	Private _NumProc_ctrc_W As WhereParameter = Nothing
	Private _DataLiberacao_ctrc_W As WhereParameter = Nothing
	Private _UsrPagou_ctrc_W As WhereParameter = Nothing
	Private _UsrCancelou_ctrc_W As WhereParameter = Nothing
	Private _DataCancelou_ctrc_W As WhereParameter = Nothing
	Private _Obs_ctrc_W As WhereParameter = Nothing
	Private _Anexos_ctrc_W As WhereParameter = Nothing
	Private _EmpresaProc_ctrc_W As WhereParameter = Nothing
	Private _ObraProc_ctrc_W As WhereParameter = Nothing
	Private _DataAcrescimo_ctrc_W As WhereParameter = Nothing
	Private _UsrAcrescimo_ctrc_W As WhereParameter = Nothing
	Private _ValAcrescimo_ctrc_W As WhereParameter = Nothing
	Private _DataDesconto_ctrc_W As WhereParameter = Nothing
	Private _UsrDesconto_ctrc_W As WhereParameter = Nothing
	Private _ValDesconto_ctrc_W As WhereParameter = Nothing
	Private _PgtoDireto_ctrc_W As WhereParameter = Nothing
	Private _TipoLanc_ctrc_W As WhereParameter = Nothing
	Private _NumRecibo_ctrc_W As WhereParameter = Nothing
	Private _UsrLiberacao_ctrc_W As WhereParameter = Nothing
	Private _EmpresaBanco_ctrc_W As WhereParameter = Nothing
	Private _NumeroBanco_ctrc_W As WhereParameter = Nothing
	Private _ContaBanco_ctrc_W As WhereParameter = Nothing
	Private _DataPrevPgto_ctrc_W As WhereParameter = Nothing
	Private _NumParc_ctrc_W As WhereParameter = Nothing
	Private _NumParcGer_ctc_W As WhereParameter = Nothing
	Private _TipoPar_ctc_W As WhereParameter = Nothing
	Private _StatusEscritura_ctc_W As WhereParameter = Nothing

	''' <summary>
	''' Owning entity: its Query receives every registered condition, and its QuerySource is passed
	''' along with each one. The nested TearOffWhereParameter reaches it through its _clause
	''' reference.
	''' </summary>
	Private _entity As BusinessEntity

	''' <summary>
	''' Binds the clause to one entity. The tear-off helper and every cached parameter start as
	''' Nothing and are created on demand, so a Nothing entity only fails later, on the first column
	''' read.
	''' </summary>
	Public Sub New (ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	''' <summary>
	''' Lazily created helper that builds and registers parameters; it keeps a reference back to
	''' this clause so it can reach _entity.
	''' </summary>
	Private _tearOff As TearOffWhereParameter
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			' Created once per clause and reused. WhereClauseReset leaves it in place and clears
			' only the cached parameters.
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	#Region "TearOffWhereParameter"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public class TearOffWhereParameter

		''' <summary>
		''' Stores the clause whose entity every getter below registers on. WhereClause passes
		''' itself, and its _entity was already set by its constructor.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' Unlike the cached WhereClause property, each read here builds a brand-new Empresa_ctrc
		''' parameter and registers it, so this getter has a side effect on every call.
		''' </summary>
		Public ReadOnly Property Empresa_ctrc() As WhereParameter
			Get
				' The parameter carries the column name as text, the matching entry from
				' Parameters and the Equal operand, so the condition starts as an equality test on
				' Empresa_ctrc.
				Dim where As WhereParameter = New WhereParameter("Empresa_ctrc", Parameters.Empresa_ctrc, WhereParameter.Operand.Equal)
				' Registration happens before the parameter is returned, against the entity's
				' QuerySource. A Nothing entity or Query fails here with a NullReferenceException.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' Returning the registered object lets WhereClause cache it, so its later reads
				' refer to this same condition.
				Return where
			End Get
		End Property

		''' <summary>
		''' Same build-and-register steps for CodPes_ctrc. The string, the Parameters member and the
		''' property name must all name the same column, since nothing here checks that they agree.
		''' </summary>
		Public ReadOnly Property CodPes_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodPes_ctrc", Parameters.CodPes_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Obra_ctrc", Parameters.Obra_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVend_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumVend_ctrc", Parameters.NumVend_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumComissao_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumComissao_ctrc", Parameters.NumComissao_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCargo_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodCargo_ctrc", Parameters.CodCargo_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValComissao_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValComissao_ctrc", Parameters.ValComissao_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataPgto_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataPgto_ctrc", Parameters.DataPgto_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcentVenda_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcentVenda_ctrc", Parameters.PorcentVenda_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Status_ctrc", Parameters.Status_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property GerarProcesso_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("GerarProcesso_ctrc", Parameters.GerarProcesso_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumProc_ctrc", Parameters.NumProc_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataLiberacao_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataLiberacao_ctrc", Parameters.DataLiberacao_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrPagou_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UsrPagou_ctrc", Parameters.UsrPagou_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCancelou_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UsrCancelou_ctrc", Parameters.UsrCancelou_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Like the getters above, every read registers another DataCancelou_ctrc equality
		''' condition; callers should go through WhereClause.DataCancelou_ctrc to get one per reset.
		''' </summary>
		Public ReadOnly Property DataCancelou_ctrc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataCancelou_ctrc", Parameters.DataCancelou_ctrc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Back-reference set once by the constructor. The getters read _clause._entity, which is
		''' private to WhereClause but reachable from this nested class.
		''' </summary>
		Private _clause as WhereClause
	End Class
	#End Region	

	End Class	

#End Region	

#Region "MyFields Class"	
	Partial Private Class MyFields

	''' <summary>
	''' MyFields holds one UAUADODB.Field per column. Each getter and setter stores and returns the
	''' reference exactly as given, with no null check or validation.
	''' </summary>
	Public Property UsrDesconto_ctrc() As  UAUADODB.Field
		Get
			Return Me._UsrDesconto_ctrc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			' Assignment replaces the stored field reference outright; the previous reference is
			' simply dropped by this object.
			Me._UsrDesconto_ctrc = value				
		End Set
	End Property

	Public Property ValDesconto_ctrc() As  UAUADODB.Field
		Get
			Return Me._ValDesconto_ctrc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._ValDesconto_ctrc = value				
		End Set
	End Property

	Public Property PgtoDireto_ctrc() As  UAUADODB.Field
		Get
			Return Me._PgtoDireto_ctrc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._PgtoDireto_ctrc = value				
		End Set
	End Property

	Public Property TipoLanc_ctrc() As  UAUADODB.Field
		Get
			Return Me._TipoLanc_ctrc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._TipoLanc_ctrc = value				
		End Set
	End Property

	Public Property NumRecibo_ctrc() As  UAUADODB.Field
		Get
			Return Me._NumRecibo_ctrc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._NumRecibo_ctrc = value				
		End Set
	End Property

	Public Property UsrLiberacao_ctrc() As  UAUADODB.Field
		Get
			Return Me._UsrLiberacao_ctrc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._UsrLiberacao_ctrc = value				
		End Set
	End Property

	Public Property EmpresaBanco_ctrc() As  UAUADODB.Field
		Get
			Return Me._EmpresaBanco_ctrc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._EmpresaBanco_ctrc = value				
		End Set
	End Property

	Public Property NumeroBanco_ctrc() As  UAUADODB.Field
		Get
			Return Me._NumeroBanco_ctrc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._NumeroBanco_ctrc = value				
		End Set
	End Property

	Public Property ContaBanco_ctrc() As  UAUADODB.Field
		Get
			Return Me._ContaBanco_ctrc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._ContaBanco_ctrc = value				
		End Set
	End Property

	Public Property DataPrevPgto_ctrc() As  UAUADODB.Field
		Get
			Return Me._DataPrevPgto_ctrc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._DataPrevPgto_ctrc = value				
		End Set
	End Property

	Public Property NumParc_ctrc() As  UAUADODB.Field
		Get
			Return Me._NumParc_ctrc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._NumParc_ctrc = value				
		End Set
	End Property

	Public Property NumParcGer_ctc() As  UAUADODB.Field
		Get
			Return Me._NumParcGer_ctc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._NumParcGer_ctc = value				
		End Set
	End Property

	Public Property TipoPar_ctc() As  UAUADODB.Field
		Get
			Return Me._TipoPar_ctc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._TipoPar_ctc = value				
		End Set
	End Property

	''' <summary>
	''' Same plain accessor as the rest of MyFields, here for the _ctc-suffixed StatusEscritura_ctc
	''' column.
	''' </summary>
	Public Property StatusEscritura_ctc() As  UAUADODB.Field
		Get
			Return Me._StatusEscritura_ctc
		End Get
		Set(ByVal value As  UAUADODB.Field)
			Me._StatusEscritura_ctc = value				
		End Set
	End Property


	End Class	

#End Region	

End Class
