' Builds query conditions and aggregate columns for the pending-event entity by creating parameter
' objects for its columns and registering them with the entity's Query. The where tear-off creates
' a new equality condition on every property read, binds it to the matching entry in Parameters,
' and adds it to the query against the entity's QuerySource. AggregateClause owns one lazily built
' TearOffAggregateParameter and wraps each of its column properties with a cache field. The first
' read of a column therefore registers one aggregate parameter, and later reads return that same
' object. AggregateClauseReset empties those caches and flushes the query's aggregate parameters,
' and the next read of any column registers a fresh one.
Imports System.Data.SqlTypes
Imports System.Data.SqlDbType
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _EventoPendente
	Inherits SqlClientEntity
     
#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public class TearOffWhereParameter

 
			''' <summary>
			''' Every read of this getter builds a new WhereParameter and registers it, so reading
			''' the property twice adds two equality conditions on Retificacao_evtp. Keep the
			''' returned object in a local if it must be adjusted after creation, rather than
			''' reading the property again.
			''' </summary>
			Public ReadOnly Property Retificacao_evtp() As WhereParameter
				Get
					' The column name string and the Parameters entry must name the same column.
					' Operand.Equal is the comparison set at creation, and any other operand has
					' to be applied to the returned object.
					Dim where As WhereParameter = New WhereParameter("Retificacao_evtp", Parameters.Retificacao_evtp, WhereParameter.Operand.Equal)
					' The condition is registered before it is returned, so it is already part of
					' the query even when the caller discards the result.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same create-register-return sequence as the other where properties, so each read of
			''' AcaoEvento_evtp adds another condition to the query.
			''' </summary>
			Public ReadOnly Property AcaoEvento_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AcaoEvento_evtp", Parameters.AcaoEvento_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading this inside a loop adds one IdRegistro_evtp condition per iteration, because
			''' nothing here checks whether a condition on the column was already added.
			''' </summary>
			Public ReadOnly Property IdRegistro_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IdRegistro_evtp", Parameters.IdRegistro_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds an equality condition on XMLEvento_evtp from Parameters.XMLEvento_evtp,
			''' registered the same way as the other columns.
			''' </summary>
			Public ReadOnly Property XMLEvento_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("XMLEvento_evtp", Parameters.XMLEvento_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read registers an additional UsrAlt_evtp condition with the entity's query.
			''' </summary>
			Public ReadOnly Property UsrAlt_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrAlt_evtp", Parameters.UsrAlt_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Filtering on CodObr_evtp goes through the same path: a new parameter bound to
			''' Parameters.CodObr_evtp is registered against QuerySource on every read.
			''' </summary>
			Public ReadOnly Property CodObr_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodObr_evtp", Parameters.CodObr_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This property and NumSeqEvtcRetif_evtp below are separate conditions, and filtering
			''' on both columns takes one read of each.
			''' </summary>
			Public ReadOnly Property CodEmpEvtcRetif_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodEmpEvtcRetif_evtp", Parameters.CodEmpEvtcRetif_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers a NumSeqEvtcRetif_evtp equality condition on each read, alongside any
			''' conditions already on the query.
			''' </summary>
			Public ReadOnly Property NumSeqEvtcRetif_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumSeqEvtcRetif_evtp", Parameters.NumSeqEvtcRetif_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCapRH_evtp", Parameters.NumCapRH_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' A date column, but it is still compared with Operand.Equal at creation, and range
			''' comparisons need the operand changed on the returned parameter.
			''' </summary>
			Public ReadOnly Property DataFolha_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataFolha_evtp", Parameters.DataFolha_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VersaoLayout_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VersaoLayout_evtp", Parameters.VersaoLayout_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodResposta_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodResposta_evtp", Parameters.CodResposta_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like DataTermino_evtp below, each read yields an independent Equal condition, so a
			''' start/end filter takes two reads and two parameter adjustments.
			''' </summary>
			Public ReadOnly Property DataInicio_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataInicio_evtp", Parameters.DataInicio_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataTermino_evtp", Parameters.DataTermino_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last where property of the tear-off, following the same sequence, so every read of
			''' ReciboManual_evtp adds a condition.
			''' </summary>
			Public ReadOnly Property ReciboManual_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ReciboManual_evtp", Parameters.ReciboManual_evtp, WhereParameter.Operand.Equal)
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
		''' The entity stored here is the one whose Query receives every aggregate parameter built
		''' through this clause. It is not checked, so a Nothing entity only surfaces as a failure
		''' when a column property is first read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Gives access to the uncached builders. Reading a column through TearOff directly
		''' registers a new aggregate each time, bypassing the cache fields below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The tear-off is created on first access and kept in _tearOff, so all reads on
				' this clause share one tear-off bound to this clause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffAggregateParameter

			''' <summary>
			''' Stores the owning clause, whose _entity is how every property here reaches the
			''' query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read creates and registers another AggregateParameter for CodEmp_evtp. Reading
			''' it twice puts the column into the query's aggregate parameters twice, which is why
			''' AggregateClause wraps it in a cache.
			''' </summary>
			Public ReadOnly Property CodEmp_evtp() As AggregateParameter
				Get
					' The aggregate parameter takes only the column name and its Parameters entry,
					' with no operand, unlike the where conditions.
					Dim where As AggregateParameter = New AggregateParameter("CodEmp_evtp", Parameters.CodEmp_evtp)
					' Only the parameter is passed, whereas where conditions also pass the
					' entity's QuerySource.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same uncached pattern: each read adds a NumSeq_evtp aggregate to the query.
			''' </summary>
			Public ReadOnly Property NumSeq_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumSeq_evtp", Parameters.NumSeq_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLote_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumLote_evtp", Parameters.NumLote_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers a ChaveAcesso_evtp aggregate on every read, with no check for one already
			''' registered.
			''' </summary>
			Public ReadOnly Property ChaveAcesso_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ChaveAcesso_evtp", Parameters.ChaveAcesso_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTipo_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodTipo_evtp", Parameters.CodTipo_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Situacao_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Situacao_evtp", Parameters.Situacao_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoEvento_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("GrupoEvento_evtp", Parameters.GrupoEvento_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read of TipoEnvio_evtp here adds a new aggregate entry.
			''' </summary>
			Public ReadOnly Property TipoEnvio_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoEnvio_evtp", Parameters.TipoEnvio_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReciboEntrega_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ReciboEntrega_evtp", Parameters.ReciboEntrega_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAmbiente_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoAmbiente_evtp", Parameters.TipoAmbiente_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProcEmissao_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ProcEmissao_evtp", Parameters.ProcEmissao_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerProcEmissao_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VerProcEmissao_evtp", Parameters.VerProcEmissao_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodResProc_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodResProc_evtp", Parameters.CodResProc_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The three date columns DtCadastro_evtp, DtEntrega_evtp and DtRetorno_evtp each have
			''' their own builder, and each read of any of them registers separately.
			''' </summary>
			Public ReadOnly Property DtCadastro_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtCadastro_evtp", Parameters.DtCadastro_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtEntrega_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtEntrega_evtp", Parameters.DtEntrega_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtRetorno_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtRetorno_evtp", Parameters.DtRetorno_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The tear-off also builds aggregates for Retificacao_evtp onward, and each is wrapped
			''' by a cached property of the same name in AggregateClause.
			''' </summary>
			Public ReadOnly Property Retificacao_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Retificacao_evtp", Parameters.Retificacao_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AcaoEvento_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AcaoEvento_evtp", Parameters.AcaoEvento_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdRegistro_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IdRegistro_evtp", Parameters.IdRegistro_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers an XMLEvento_evtp aggregate on each read.
			''' </summary>
			Public ReadOnly Property XMLEvento_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("XMLEvento_evtp", Parameters.XMLEvento_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last builder in this tear-off, and like the rest it adds a new UsrAlt_evtp aggregate
			''' on every read.
			''' </summary>
			Public ReadOnly Property UsrAlt_evtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrAlt_evtp", Parameters.UsrAlt_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used by every property to reach _entity.Query, and set only by the
			''' constructor.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers one AggregateParameter for CodEmp_evtp through the tear-off.
		''' Later reads return that same instance without registering again, so three reads leave a
		''' single entry until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property CodEmp_evtp() As AggregateParameter 
			Get
				' Nothing means the property was never read or was cleared by
				' AggregateClauseReset, and in either case the next read registers a fresh
				' parameter.
				If _CodEmp_evtp_W Is Nothing Then
					_CodEmp_evtp_W = TearOff.CodEmp_evtp
				End If
				Return _CodEmp_evtp_W
			End Get
		End Property

		''' <summary>
		''' Cached like CodEmp_evtp, so repeated reads of NumSeq_evtp configure one shared aggregate
		''' object.
		''' </summary>
		Public ReadOnly Property NumSeq_evtp() As AggregateParameter 
			Get
				If _NumSeq_evtp_W Is Nothing Then
					_NumSeq_evtp_W = TearOff.NumSeq_evtp
				End If
				Return _NumSeq_evtp_W
			End Get
		End Property

		Public ReadOnly Property NumLote_evtp() As AggregateParameter 
			Get
				If _NumLote_evtp_W Is Nothing Then
					_NumLote_evtp_W = TearOff.NumLote_evtp
				End If
				Return _NumLote_evtp_W
			End Get
		End Property

		''' <summary>
		''' Changes made to the returned object persist across reads because the same instance is
		''' handed back from _ChaveAcesso_evtp_W.
		''' </summary>
		Public ReadOnly Property ChaveAcesso_evtp() As AggregateParameter 
			Get
				If _ChaveAcesso_evtp_W Is Nothing Then
					_ChaveAcesso_evtp_W = TearOff.ChaveAcesso_evtp
				End If
				Return _ChaveAcesso_evtp_W
			End Get
		End Property

		Public ReadOnly Property CodTipo_evtp() As AggregateParameter 
			Get
				If _CodTipo_evtp_W Is Nothing Then
					_CodTipo_evtp_W = TearOff.CodTipo_evtp
				End If
				Return _CodTipo_evtp_W
			End Get
		End Property

		''' <summary>
		''' Cached wrapper over the tear-off builder, registering at most one Situacao_evtp
		''' aggregate between resets.
		''' </summary>
		Public ReadOnly Property Situacao_evtp() As AggregateParameter 
			Get
				If _Situacao_evtp_W Is Nothing Then
					_Situacao_evtp_W = TearOff.Situacao_evtp
				End If
				Return _Situacao_evtp_W
			End Get
		End Property

		Public ReadOnly Property GrupoEvento_evtp() As AggregateParameter 
			Get
				If _GrupoEvento_evtp_W Is Nothing Then
					_GrupoEvento_evtp_W = TearOff.GrupoEvento_evtp
				End If
				Return _GrupoEvento_evtp_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_evtp() As AggregateParameter 
			Get
				If _TipoEnvio_evtp_W Is Nothing Then
					_TipoEnvio_evtp_W = TearOff.TipoEnvio_evtp
				End If
				Return _TipoEnvio_evtp_W
			End Get
		End Property

		Public ReadOnly Property ReciboEntrega_evtp() As AggregateParameter 
			Get
				If _ReciboEntrega_evtp_W Is Nothing Then
					_ReciboEntrega_evtp_W = TearOff.ReciboEntrega_evtp
				End If
				Return _ReciboEntrega_evtp_W
			End Get
		End Property

		''' <summary>
		''' Same lazy caching, and the registration happens inside TearOff.TipoAmbiente_evtp on the
		''' first read only.
		''' </summary>
		Public ReadOnly Property TipoAmbiente_evtp() As AggregateParameter 
			Get
				If _TipoAmbiente_evtp_W Is Nothing Then
					_TipoAmbiente_evtp_W = TearOff.TipoAmbiente_evtp
				End If
				Return _TipoAmbiente_evtp_W
			End Get
		End Property

		Public ReadOnly Property ProcEmissao_evtp() As AggregateParameter 
			Get
				If _ProcEmissao_evtp_W Is Nothing Then
					_ProcEmissao_evtp_W = TearOff.ProcEmissao_evtp
				End If
				Return _ProcEmissao_evtp_W
			End Get
		End Property

		Public ReadOnly Property VerProcEmissao_evtp() As AggregateParameter 
			Get
				If _VerProcEmissao_evtp_W Is Nothing Then
					_VerProcEmissao_evtp_W = TearOff.VerProcEmissao_evtp
				End If
				Return _VerProcEmissao_evtp_W
			End Get
		End Property

		Public ReadOnly Property CodResProc_evtp() As AggregateParameter 
			Get
				If _CodResProc_evtp_W Is Nothing Then
					_CodResProc_evtp_W = TearOff.CodResProc_evtp
				End If
				Return _CodResProc_evtp_W
			End Get
		End Property

		''' <summary>
		''' Each date column has its own cache field, so reading DtCadastro_evtp and DtEntrega_evtp
		''' registers two distinct aggregates.
		''' </summary>
		Public ReadOnly Property DtCadastro_evtp() As AggregateParameter 
			Get
				If _DtCadastro_evtp_W Is Nothing Then
					_DtCadastro_evtp_W = TearOff.DtCadastro_evtp
				End If
				Return _DtCadastro_evtp_W
			End Get
		End Property

		Public ReadOnly Property DtEntrega_evtp() As AggregateParameter 
			Get
				If _DtEntrega_evtp_W Is Nothing Then
					_DtEntrega_evtp_W = TearOff.DtEntrega_evtp
				End If
				Return _DtEntrega_evtp_W
			End Get
		End Property

		Public ReadOnly Property DtRetorno_evtp() As AggregateParameter 
			Get
				If _DtRetorno_evtp_W Is Nothing Then
					_DtRetorno_evtp_W = TearOff.DtRetorno_evtp
				End If
				Return _DtRetorno_evtp_W
			End Get
		End Property

		''' <summary>
		''' Cached wrapper over the matching tear-off builder, so one Retificacao_evtp aggregate is
		''' registered per reset cycle.
		''' </summary>
		Public ReadOnly Property Retificacao_evtp() As AggregateParameter 
			Get
				If _Retificacao_evtp_W Is Nothing Then
					_Retificacao_evtp_W = TearOff.Retificacao_evtp
				End If
				Return _Retificacao_evtp_W
			End Get
		End Property

		Public ReadOnly Property AcaoEvento_evtp() As AggregateParameter 
			Get
				If _AcaoEvento_evtp_W Is Nothing Then
					_AcaoEvento_evtp_W = TearOff.AcaoEvento_evtp
				End If
				Return _AcaoEvento_evtp_W
			End Get
		End Property

		Public ReadOnly Property IdRegistro_evtp() As AggregateParameter 
			Get
				If _IdRegistro_evtp_W Is Nothing Then
					_IdRegistro_evtp_W = TearOff.IdRegistro_evtp
				End If
				Return _IdRegistro_evtp_W
			End Get
		End Property

		''' <summary>
		''' Registers one XMLEvento_evtp aggregate on first read and reuses it afterwards.
		''' </summary>
		Public ReadOnly Property XMLEvento_evtp() As AggregateParameter 
			Get
				If _XMLEvento_evtp_W Is Nothing Then
					_XMLEvento_evtp_W = TearOff.XMLEvento_evtp
				End If
				Return _XMLEvento_evtp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_evtp() As AggregateParameter 
			Get
				If _UsrAlt_evtp_W Is Nothing Then
					_UsrAlt_evtp_W = TearOff.UsrAlt_evtp
				End If
				Return _UsrAlt_evtp_W
			End Get
		End Property

		''' <summary>
		''' From this property onward the wrappers call tear-off members of the same names, so a
		''' column added here needs a matching builder in TearOffAggregateParameter.
		''' </summary>
		Public ReadOnly Property CodObr_evtp() As AggregateParameter 
			Get
				If _CodObr_evtp_W Is Nothing Then
					_CodObr_evtp_W = TearOff.CodObr_evtp
				End If
				Return _CodObr_evtp_W
			End Get
		End Property

		Public ReadOnly Property CodEmpEvtcRetif_evtp() As AggregateParameter 
			Get
				If _CodEmpEvtcRetif_evtp_W Is Nothing Then
					_CodEmpEvtcRetif_evtp_W = TearOff.CodEmpEvtcRetif_evtp
				End If
				Return _CodEmpEvtcRetif_evtp_W
			End Get
		End Property

		''' <summary>
		''' Paired with CodEmpEvtcRetif_evtp above, with each property caching independently in its
		''' own field.
		''' </summary>
		Public ReadOnly Property NumSeqEvtcRetif_evtp() As AggregateParameter 
			Get
				If _NumSeqEvtcRetif_evtp_W Is Nothing Then
					_NumSeqEvtcRetif_evtp_W = TearOff.NumSeqEvtcRetif_evtp
				End If
				Return _NumSeqEvtcRetif_evtp_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_evtp() As AggregateParameter 
			Get
				If _NumCapRH_evtp_W Is Nothing Then
					_NumCapRH_evtp_W = TearOff.NumCapRH_evtp
				End If
				Return _NumCapRH_evtp_W
			End Get
		End Property

		''' <summary>
		''' Reading DataFolha_evtp after a reset goes through the tear-off again and registers a new
		''' parameter.
		''' </summary>
		Public ReadOnly Property DataFolha_evtp() As AggregateParameter 
			Get
				If _DataFolha_evtp_W Is Nothing Then
					_DataFolha_evtp_W = TearOff.DataFolha_evtp
				End If
				Return _DataFolha_evtp_W
			End Get
		End Property

		Public ReadOnly Property VersaoLayout_evtp() As AggregateParameter 
			Get
				If _VersaoLayout_evtp_W Is Nothing Then
					_VersaoLayout_evtp_W = TearOff.VersaoLayout_evtp
				End If
				Return _VersaoLayout_evtp_W
			End Get
		End Property

		Public ReadOnly Property CodResposta_evtp() As AggregateParameter 
			Get
				If _CodResposta_evtp_W Is Nothing Then
					_CodResposta_evtp_W = TearOff.CodResposta_evtp
				End If
				Return _CodResposta_evtp_W
			End Get
		End Property

		''' <summary>
		''' DataInicio_evtp and DataTermino_evtp each cache separately, so using both adds two
		''' aggregates.
		''' </summary>
		Public ReadOnly Property DataInicio_evtp() As AggregateParameter 
			Get
				If _DataInicio_evtp_W Is Nothing Then
					_DataInicio_evtp_W = TearOff.DataInicio_evtp
				End If
				Return _DataInicio_evtp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_evtp() As AggregateParameter 
			Get
				If _DataTermino_evtp_W Is Nothing Then
					_DataTermino_evtp_W = TearOff.DataTermino_evtp
				End If
				Return _DataTermino_evtp_W
			End Get
		End Property

		''' <summary>
		''' Last cached column wrapper, and its field is cleared by AggregateClauseReset along with
		''' the others.
		''' </summary>
		Public ReadOnly Property ReciboManual_evtp() As AggregateParameter 
			Get
				If _ReciboManual_evtp_W Is Nothing Then
					_ReciboManual_evtp_W = TearOff.ReciboManual_evtp
				End If
				Return _ReciboManual_evtp_W
			End Get
		End Property

		''' <summary>
		''' One cache field per column property, each starting as Nothing so that the first read
		''' goes through the tear-off and registers. A column added here must also be cleared in
		''' AggregateClauseReset.
		''' </summary>
		Private _CodEmp_evtp_W As AggregateParameter = Nothing
		Private _NumSeq_evtp_W As AggregateParameter = Nothing
		Private _NumLote_evtp_W As AggregateParameter = Nothing
		Private _ChaveAcesso_evtp_W As AggregateParameter = Nothing
		Private _CodTipo_evtp_W As AggregateParameter = Nothing
		Private _Situacao_evtp_W As AggregateParameter = Nothing
		Private _GrupoEvento_evtp_W As AggregateParameter = Nothing
		Private _TipoEnvio_evtp_W As AggregateParameter = Nothing
		Private _ReciboEntrega_evtp_W As AggregateParameter = Nothing
		Private _TipoAmbiente_evtp_W As AggregateParameter = Nothing
		Private _ProcEmissao_evtp_W As AggregateParameter = Nothing
		Private _VerProcEmissao_evtp_W As AggregateParameter = Nothing
		Private _CodResProc_evtp_W As AggregateParameter = Nothing
		Private _DtCadastro_evtp_W As AggregateParameter = Nothing
		Private _DtEntrega_evtp_W As AggregateParameter = Nothing
		Private _DtRetorno_evtp_W As AggregateParameter = Nothing
		Private _Retificacao_evtp_W As AggregateParameter = Nothing
		Private _AcaoEvento_evtp_W As AggregateParameter = Nothing
		Private _IdRegistro_evtp_W As AggregateParameter = Nothing
		Private _XMLEvento_evtp_W As AggregateParameter = Nothing
		Private _UsrAlt_evtp_W As AggregateParameter = Nothing
		Private _CodObr_evtp_W As AggregateParameter = Nothing
		Private _CodEmpEvtcRetif_evtp_W As AggregateParameter = Nothing
		Private _NumSeqEvtcRetif_evtp_W As AggregateParameter = Nothing
		Private _NumCapRH_evtp_W As AggregateParameter = Nothing
		Private _DataFolha_evtp_W As AggregateParameter = Nothing
		Private _VersaoLayout_evtp_W As AggregateParameter = Nothing
		Private _CodResposta_evtp_W As AggregateParameter = Nothing
		Private _DataInicio_evtp_W As AggregateParameter = Nothing
		Private _DataTermino_evtp_W As AggregateParameter = Nothing
		Private _ReciboManual_evtp_W As AggregateParameter = Nothing

		''' <summary>
		''' Returns the clause to its unread state: every cache is emptied and the query's aggregate
		''' parameters are flushed, so the next read of any column registers from scratch.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Clearing each cache is what lets a later read register again. A field left set would
		' make its property keep returning the old object without adding anything to the query.
		_CodEmp_evtp_W = Nothing
		_NumSeq_evtp_W = Nothing
		_NumLote_evtp_W = Nothing
		_ChaveAcesso_evtp_W = Nothing
		_CodTipo_evtp_W = Nothing
		_Situacao_evtp_W = Nothing
		_GrupoEvento_evtp_W = Nothing
		_TipoEnvio_evtp_W = Nothing
		_ReciboEntrega_evtp_W = Nothing
		_TipoAmbiente_evtp_W = Nothing
		_ProcEmissao_evtp_W = Nothing
		_VerProcEmissao_evtp_W = Nothing
		_CodResProc_evtp_W = Nothing
		_DtCadastro_evtp_W = Nothing
		_DtEntrega_evtp_W = Nothing
		_DtRetorno_evtp_W = Nothing
		_Retificacao_evtp_W = Nothing
		_AcaoEvento_evtp_W = Nothing
		_IdRegistro_evtp_W = Nothing
		_XMLEvento_evtp_W = Nothing
		_UsrAlt_evtp_W = Nothing
		_CodObr_evtp_W = Nothing
		_CodEmpEvtcRetif_evtp_W = Nothing
		_NumSeqEvtcRetif_evtp_W = Nothing
		_NumCapRH_evtp_W = Nothing
		_DataFolha_evtp_W = Nothing
		_VersaoLayout_evtp_W = Nothing
		_CodResposta_evtp_W = Nothing
		_DataInicio_evtp_W = Nothing
		_DataTermino_evtp_W = Nothing
		_ReciboManual_evtp_W = Nothing
			' Flushing the query together with the caches keeps the two in step, so cached objects
			' and the query's aggregate parameters both start empty after a reset.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Reached from the tear-off through its clause reference to obtain Query for every
		''' registration.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Not cleared by AggregateClauseReset, so the same tear-off, bound to this clause,
		''' survives resets and keeps serving the cached properties.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class	
		
#End Region	

End Class
