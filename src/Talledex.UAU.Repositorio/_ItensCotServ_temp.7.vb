' Builds column-level query pieces for the _ItensCotServ_temp entity through two nested clause
' classes. AggregateClause hands out one AggregateParameter per column by caching what its
' tear-off returns, and TearOffAggregateParameter both creates each parameter and registers it on
' the owning entity's query, so registration happens on the first read of a column.
' AggregateClauseReset has to clear those caches and flush the query in the same call. JoinClause
' wraps one JoinParameter, creates a TearOffJoinParameter bound to it on first use, and caches one
' JoinCondition per column. Its AddJoinCondition keys conditions by column name, so a repeated
' call reuses the existing condition.
Imports System
Imports System.Data.Common

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensCotServ_temp
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		''' <summary>
		''' Cached after the first read, so the tear-off adds this column to the query only once.
		''' Repeated reads return the same parameter until AggregateClauseReset sets the field back
		''' to Nothing.
		''' </summary>
		Public ReadOnly Property Anexos_ServTemp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				' The cache test is only a Nothing check, so the first read of this property is
				' when the column joins the query. Code that reads the property only to inspect it
				' still adds the column.
				If _Anexos_ServTemp_W Is Nothing Then
					' The result is stored unchanged, so settings a caller makes on the returned
					' parameter are seen by every later read of this property until the next
					' reset.
					_Anexos_ServTemp_W = TearOff.Anexos_ServTemp
				End If
				Return _Anexos_ServTemp_W
			End Get
		End Property

		''' <summary>
		''' Anexo_ServTemp and Anexos_ServTemp are different columns with different cached fields.
		''' Reading one never registers or resets the other.
		''' </summary>
		Public ReadOnly Property Anexo_ServTemp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Anexo_ServTemp_W Is Nothing Then
					_Anexo_ServTemp_W = TearOff.Anexo_ServTemp
				End If
				Return _Anexo_ServTemp_W
			End Get
		End Property

		''' <summary>
		''' Contrato_ServTemp uses the same first-read registration. Its field is one of those
		''' AggregateClauseReset sets back to Nothing, so it is rebuilt after a reset.
		''' </summary>
		Public ReadOnly Property Contrato_ServTemp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Contrato_ServTemp_W Is Nothing Then
					_Contrato_ServTemp_W = TearOff.Contrato_ServTemp
				End If
				Return _Contrato_ServTemp_W
			End Get
		End Property

		''' <summary>
		''' For example, reading NumAditivo_ServTemp three times before a reset calls the tear-off
		''' once and returns the same parameter three times. After AggregateClauseReset, the fourth
		''' read calls the tear-off again.
		''' </summary>
		Public ReadOnly Property NumAditivo_ServTemp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumAditivo_ServTemp_W Is Nothing Then
					_NumAditivo_ServTemp_W = TearOff.NumAditivo_ServTemp
				End If
				Return _NumAditivo_ServTemp_W
			End Get
		End Property

		''' <summary>
		''' DtInicio_ServTemp and DtInicioOrig_ServTemp below are cached separately, so aggregating
		''' on both adds two parameters to the query.
		''' </summary>
		Public ReadOnly Property DtInicio_ServTemp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DtInicio_ServTemp_W Is Nothing Then
					_DtInicio_ServTemp_W = TearOff.DtInicio_ServTemp
				End If
				Return _DtInicio_ServTemp_W
			End Get
		End Property

		''' <summary>
		''' The field tested must be the same one that is assigned and returned, as it is here.
		''' Otherwise the cache would never fill and every read would register the column again.
		''' </summary>
		Public ReadOnly Property DtInicioOrig_ServTemp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DtInicioOrig_ServTemp_W Is Nothing Then
					_DtInicioOrig_ServTemp_W = TearOff.DtInicioOrig_ServTemp
				End If
				Return _DtInicioOrig_ServTemp_W
			End Get
		End Property

		''' <summary>
		''' CategMovFin_ServTemp goes through the same tear-off as the other columns, so it is added
		''' to the same entity query.
		''' </summary>
		Public ReadOnly Property CategMovFin_ServTemp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CategMovFin_ServTemp_W Is Nothing Then
					_CategMovFin_ServTemp_W = TearOff.CategMovFin_ServTemp
				End If
				Return _CategMovFin_ServTemp_W
			End Get
		End Property

		Public ReadOnly Property Especificacao_ServTemp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Especificacao_ServTemp_W Is Nothing Then
					_Especificacao_ServTemp_W = TearOff.Especificacao_ServTemp
				End If
				Return _Especificacao_ServTemp_W
			End Get
		End Property

		''' <summary>
		''' Adding a column takes three matching edits: a cached property like this one, a line in
		''' AggregateClauseReset, and a tear-off property. Without the reset line, the property
		''' would keep handing out a parameter that the flush had already removed from the query.
		''' </summary>
		Public ReadOnly Property TipoFrete_ServTemp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _TipoFrete_ServTemp_W Is Nothing Then
					_TipoFrete_ServTemp_W = TearOff.TipoFrete_ServTemp
				End If
				Return _TipoFrete_ServTemp_W
			End Get
		End Property
		
		''' <summary>
		''' Both halves of the reset are needed. If only the cached fields were nulled, the old
		''' parameters would stay registered on the query. If only the query were flushed, the
		''' properties would keep returning parameters the query no longer holds, and those would
		''' never be registered again.
		''' </summary>
		Public Sub AggregateClauseReset()

			' These assignments can run in any order. What matters is that each cached field is
			' cleared in the same call as the flush below.
			_Empresa_ServTemp_W = Nothing
			_Obra_ServTemp_W = Nothing
			_NumPedido_ServTemp_W = Nothing
			_Serv_ServTemp_W = Nothing
			_Cotacao_ServTemp_W = Nothing
			_Unid_ServTemp_W = Nothing
			_Qtde_ServTemp_W = Nothing
			_QtdeCot_ServTemp_W = Nothing
			_Estagio_ServTemp_W = Nothing
			_Confirmado_ServTemp_W = Nothing
			_QuemConf_ServTemp_W = Nothing
			_PrecoOrc_ServTemp_W = Nothing
			_DataConf_ServTemp_W = Nothing
			_Obs_ServTemp_W = Nothing
			_Cotada_ServTemp_W = Nothing
			_Data_ServTemp_W = Nothing
			_QuemAlt_ServTemp_W = Nothing
			_DataAlt_ServTemp_W = Nothing
			_Origem_ServTemp_W = Nothing
			_NumOrca_ServTemp_W = Nothing
			_ItemOrca_ServTemp_W = Nothing
			_ItemPl_ServTemp_W = Nothing
			_MesPl_ServTemp_W = Nothing
			_ProdPl_ServTemp_W = Nothing
			_ContratoPl_ServTemp_W = Nothing
			_ItemPed_ServTemp_W = Nothing
			_UsrDel_Servtemp_W = Nothing
			_DataDel_Servtemp_W = Nothing
			_Excluido_Servtemp_W = Nothing
			_Cap_ServTemp_W = Nothing
			' These fields back the cached properties defined above in this file. Each one pairs
			' with a tear-off property of the same name.
			_Anexos_ServTemp_W = Nothing
			_Anexo_ServTemp_W = Nothing
			_Contrato_ServTemp_W = Nothing
			_NumAditivo_ServTemp_W = Nothing
			_DtInicio_ServTemp_W = Nothing
			_DtInicioOrig_ServTemp_W = Nothing
			_CategMovFin_ServTemp_W = Nothing
			_Especificacao_ServTemp_W = Nothing
			_TipoFrete_ServTemp_W = Nothing
			' After the flush, the next read of any column property builds and registers a fresh
			' parameter through the tear-off.
			_entity.Query.FlushAggregateParameters()

		End Sub

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Builds uncached aggregate parameters for the AggregateClause passed to its constructor.
		''' The string given to each AggregateParameter must match the Parameters member beside it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			''' <summary>
			''' Only the clause is kept, not its entity or query, so each getter looks up
			''' _clause._entity.Query at the moment of the read.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
				
			Public ReadOnly Property Empresa_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Nothing is cached here. Every read builds a new parameter and adds it to the
					' query, so reading the same property twice registers the column twice. Use
					' the cached properties of AggregateClause to get one parameter per column.
					Dim where As AggregateParameter = New AggregateParameter("Empresa_ServTemp", Parameters.Empresa_ServTemp)
					' Registration happens inside the getter, before the caller sets anything on
					' the returned parameter.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The object returned is the one just registered, so whatever the caller sets
					' on it later is what the query sees.
					Return where				
				End Get
			End Property

			''' <summary>
			''' Each property below repeats the Empresa_ServTemp steps for its own column. Only the
			''' name string and the Parameters member change.
			''' </summary>
			Public ReadOnly Property Obra_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_ServTemp", Parameters.Obra_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property NumPedido_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumPedido_ServTemp", Parameters.NumPedido_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Serv_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Serv_ServTemp", Parameters.Serv_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Cotacao_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cotacao_ServTemp", Parameters.Cotacao_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Unid_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Unid_ServTemp", Parameters.Unid_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			''' <summary>
			''' Qtde_ServTemp and QtdeCot_ServTemp are separate columns. Registering one never adds
			''' the other.
			''' </summary>
			Public ReadOnly Property Qtde_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Qtde_ServTemp", Parameters.Qtde_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property QtdeCot_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeCot_ServTemp", Parameters.QtdeCot_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Estagio_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Estagio_ServTemp", Parameters.Estagio_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Confirmado_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Confirmado_ServTemp", Parameters.Confirmado_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property QuemConf_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QuemConf_ServTemp", Parameters.QuemConf_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property PrecoOrc_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PrecoOrc_ServTemp", Parameters.PrecoOrc_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property DataConf_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataConf_ServTemp", Parameters.DataConf_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Obs_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obs_ServTemp", Parameters.Obs_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Cotada_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cotada_ServTemp", Parameters.Cotada_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			''' <summary>
			''' Data_ServTemp, DataConf_ServTemp and DataAlt_ServTemp are distinct columns, and each
			''' builds and registers its own parameter.
			''' </summary>
			Public ReadOnly Property Data_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Data_ServTemp", Parameters.Data_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property QuemAlt_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QuemAlt_ServTemp", Parameters.QuemAlt_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property DataAlt_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataAlt_ServTemp", Parameters.DataAlt_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Origem_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Origem_ServTemp", Parameters.Origem_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property NumOrca_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumOrca_ServTemp", Parameters.NumOrca_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property ItemOrca_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ItemOrca_ServTemp", Parameters.ItemOrca_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property ItemPl_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ItemPl_ServTemp", Parameters.ItemPl_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property MesPl_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MesPl_ServTemp", Parameters.MesPl_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property ProdPl_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ProdPl_ServTemp", Parameters.ProdPl_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property ContratoPl_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContratoPl_ServTemp", Parameters.ContratoPl_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property ItemPed_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ItemPed_ServTemp", Parameters.ItemPed_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			''' <summary>
			''' The name string keeps the exact spelling UsrDel_Servtemp to match the Parameters
			''' member. The next two columns use the same spelling, and so do their cached field
			''' names in AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property UsrDel_Servtemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrDel_Servtemp", Parameters.UsrDel_Servtemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property DataDel_Servtemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataDel_Servtemp", Parameters.DataDel_Servtemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Excluido_Servtemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Excluido_Servtemp", Parameters.Excluido_Servtemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Cap_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cap_ServTemp", Parameters.Cap_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			''' <summary>
			''' From here on, the tear-off properties match the cached properties at the top of
			''' AggregateClause one for one.
			''' </summary>
			Public ReadOnly Property Anexos_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_ServTemp", Parameters.Anexos_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Anexo_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexo_ServTemp", Parameters.Anexo_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Contrato_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Contrato_ServTemp", Parameters.Contrato_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property NumAditivo_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumAditivo_ServTemp", Parameters.NumAditivo_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property DtInicio_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtInicio_ServTemp", Parameters.DtInicio_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property DtInicioOrig_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtInicioOrig_ServTemp", Parameters.DtInicioOrig_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property CategMovFin_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CategMovFin_ServTemp", Parameters.CategMovFin_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Especificacao_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Especificacao_ServTemp", Parameters.Especificacao_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			''' <summary>
			''' Like every other property here, this one adds a fresh parameter on each read. Only
			''' the cached TipoFrete_ServTemp of AggregateClause gives one parameter per reset
			''' cycle.
			''' </summary>
			Public ReadOnly Property TipoFrete_ServTemp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoFrete_ServTemp", Parameters.TipoFrete_ServTemp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property


			''' <summary>
			''' Set only by the constructor. It gives access to the owning clause's entity, so every
			''' parameter is added to that entity's query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

	End Class
#End Region	

#Region "Join Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' One cached condition per column. Each starts as Nothing and is set on the first read of
		''' the matching property below.
		''' </summary>
		Private _Empresa_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		''' <summary>
		''' These fields play the same role as the _W fields in AggregateClause. ClearJoinConditions
		''' is what sets them back to Nothing.
		''' </summary>
		Private _Obra_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumPedido_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Serv_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Cotacao_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Unid_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Qtde_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _QtdeCot_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Estagio_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Confirmado_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _QuemConf_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _PrecoOrc_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataConf_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Obs_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Cotada_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Data_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _QuemAlt_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataAlt_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Origem_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumOrca_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ItemOrca_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ItemPl_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _MesPl_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ProdPl_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ContratoPl_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ItemPed_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrDel_Servtemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataDel_Servtemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Excluido_Servtemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Cap_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Anexos_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Anexo_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Contrato_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumAditivo_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtInicio_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtInicioOrig_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CategMovFin_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Especificacao_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _TipoFrete_ServTemp_J As Talledex.UAU.DAL.JoinCondition = Nothing

		''' <summary>
		''' All conditions and result columns go to this one join parameter. Its JoinedAlias is also
		''' what another clause's AddJoinCondition reads when this clause is passed as
		''' FromJoinClause.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		''' <summary>
		''' ClearJoinConditions does not reset this field, so once created, the same tear-off is
		''' kept for the life of the clause.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Every member of this clause reads or changes the join parameter passed here. Passing
		''' Nothing makes them fail with a NullReferenceException.
		''' </summary>
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created once per JoinClause and bound to the join parameter given to the constructor, so
		''' every column condition of this clause goes through one tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' Creation is deferred, so a clause used only for AddJoinCondition or result
				' columns never builds a tear-off.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Both result-column methods only forward to the join parameter; this clause keeps no list
		''' of its own.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The column name is passed on unchanged. Unlike in AddJoinCondition, no "@" is
			' removed and no alias or brackets are added.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Only the result-column list of the join parameter is cleared. Join conditions stay
			' in place.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition held by the join parameter, including those added through
		''' AddJoinCondition. Being Protected, it is callable only from this class and derived
		''' classes.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is emptied first and then every cached field, so the next property
			' read asks the tear-off again instead of returning a condition the join no longer
			' holds.
			_joinparameter.JoinConditions.Clear()
			_Empresa_ServTemp_J = Nothing
			_Obra_ServTemp_J = Nothing
			_NumPedido_ServTemp_J = Nothing
			_Serv_ServTemp_J = Nothing
			_Cotacao_ServTemp_J = Nothing
			_Unid_ServTemp_J = Nothing
			_Qtde_ServTemp_J = Nothing
			_QtdeCot_ServTemp_J = Nothing
			_Estagio_ServTemp_J = Nothing
			_Confirmado_ServTemp_J = Nothing
			_QuemConf_ServTemp_J = Nothing
			_PrecoOrc_ServTemp_J = Nothing
			_DataConf_ServTemp_J = Nothing
			_Obs_ServTemp_J = Nothing
			_Cotada_ServTemp_J = Nothing
			_Data_ServTemp_J = Nothing
			_QuemAlt_ServTemp_J = Nothing
			_DataAlt_ServTemp_J = Nothing
			_Origem_ServTemp_J = Nothing
			_NumOrca_ServTemp_J = Nothing
			_ItemOrca_ServTemp_J = Nothing
			_ItemPl_ServTemp_J = Nothing
			_MesPl_ServTemp_J = Nothing
			_ProdPl_ServTemp_J = Nothing
			_ContratoPl_ServTemp_J = Nothing
			_ItemPed_ServTemp_J = Nothing
			_UsrDel_Servtemp_J = Nothing
			_DataDel_Servtemp_J = Nothing
			_Excluido_Servtemp_J = Nothing
			_Cap_ServTemp_J = Nothing
			_Anexos_ServTemp_J = Nothing
			_Anexo_ServTemp_J = Nothing
			_Contrato_ServTemp_J = Nothing
			_NumAditivo_ServTemp_J = Nothing
			_DtInicio_ServTemp_J = Nothing
			_DtInicioOrig_ServTemp_J = Nothing
			_CategMovFin_ServTemp_J = Nothing
			_Especificacao_ServTemp_J = Nothing
			_TipoFrete_ServTemp_J = Nothing
		End Sub

		''' <summary>
		''' If a condition already exists under the same column name, it is returned and no second
		''' one is added. Calling this twice for one column therefore yields one shared condition.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim condition As Talledex.UAU.DAL.JoinCondition
			Dim columnName As String
			' With no source clause the key is the bare column name, e.g. "@Obra_ServTemp" becomes
			' "Obra_ServTemp". ColumnParameter must not be Nothing, because its Name is read on
			' both branches.
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' The source clause's alias qualifies the name, so the same column from two joined
				' tables gets distinct keys. For example, alias "T1" with "@Obra_ServTemp" gives
				' "[T1].[Obra_ServTemp]". Every "@" in the name is removed, not only a leading
				' one.
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' The key built above is the only duplicate check. A bare name and a bracketed name
			' for the same column count as two different conditions.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				' On this reuse branch the Operand argument is ignored, so the returned condition
				' keeps the operand it was first created with.
				condition = _joinparameter.JoinConditions(columnName)
			Else
				' Only the key, the parameter and the operand come from the caller. The third
				' argument is an empty string, and the last three are fixed as False, Nothing and
				' Nothing.
				condition = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' The condition is stored through the join parameter's own method rather than
				' written into JoinConditions here. The ContainsKey test above finds it on a later
				' call only if that method stores it under columnName.
				_joinparameter.AddJoinCondition(condition)
			End If
			Return condition
		End Function

		''' <summary>
		''' Same lazy pattern as the aggregate clause. The first read asks the tear-off for the
		''' condition, and later reads return the cached one.
		''' </summary>
		Public ReadOnly Property Empresa_ServTemp() As Talledex.UAU.DAL.JoinCondition
			Get
				' Only ClearJoinConditions sets this field back to Nothing. If JoinConditions is
				' cleared some other way, this property keeps returning the old condition.
				If _Empresa_ServTemp_J Is Nothing Then
					_Empresa_ServTemp_J = TearOff.Empresa_ServTemp
				End If
				Return _Empresa_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' The column properties below repeat the Empresa_ServTemp steps, each with its own field
		''' and tear-off member.
		''' </summary>
		Public ReadOnly Property Obra_ServTemp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Obra_ServTemp_J Is Nothing Then
					_Obra_ServTemp_J = TearOff.Obra_ServTemp
				End If
				Return _Obra_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property NumPedido_ServTemp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumPedido_ServTemp_J Is Nothing Then
					_NumPedido_ServTemp_J = TearOff.NumPedido_ServTemp
				End If
				Return _NumPedido_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' A property read and an AddJoinCondition call for the same column are tracked separately.
		''' The property checks only its own field, while AddJoinCondition checks only the
		''' JoinConditions dictionary.
		''' </summary>
		Public ReadOnly Property Serv_ServTemp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Serv_ServTemp_J Is Nothing Then
					_Serv_ServTemp_J = TearOff.Serv_ServTemp
				End If
				Return _Serv_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property Cotacao_ServTemp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Cotacao_ServTemp_J Is Nothing Then
					_Cotacao_ServTemp_J = TearOff.Cotacao_ServTemp
				End If
				Return _Cotacao_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property Unid_ServTemp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Unid_ServTemp_J Is Nothing Then
					_Unid_ServTemp_J = TearOff.Unid_ServTemp
				End If
				Return _Unid_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' Qtde_ServTemp and QtdeCot_ServTemp keep separate fields, so building a condition on one
		''' leaves the other untouched.
		''' </summary>
		Public ReadOnly Property Qtde_ServTemp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Qtde_ServTemp_J Is Nothing Then
					_Qtde_ServTemp_J = TearOff.Qtde_ServTemp
				End If
				Return _Qtde_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property QtdeCot_ServTemp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _QtdeCot_ServTemp_J Is Nothing Then
					_QtdeCot_ServTemp_J = TearOff.QtdeCot_ServTemp
				End If
				Return _QtdeCot_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property Estagio_ServTemp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Estagio_ServTemp_J Is Nothing Then
					_Estagio_ServTemp_J = TearOff.Estagio_ServTemp
				End If
				Return _Estagio_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' The field tested and the field returned must be the same, as here, or the tear-off would
		''' be asked again on every read.
		''' </summary>
		Public ReadOnly Property Confirmado_ServTemp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Confirmado_ServTemp_J Is Nothing Then
					_Confirmado_ServTemp_J = TearOff.Confirmado_ServTemp
				End If
				Return _Confirmado_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' A new column needs a field, a property like this one, and a line in ClearJoinConditions,
		''' so that a clear also drops its cached condition.
		''' </summary>
		Public ReadOnly Property QuemConf_ServTemp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _QuemConf_ServTemp_J Is Nothing Then
					_QuemConf_ServTemp_J = TearOff.QuemConf_ServTemp
				End If
				Return _QuemConf_ServTemp_J
			End Get
		End Property

	End Class
#End Region	

End Class
