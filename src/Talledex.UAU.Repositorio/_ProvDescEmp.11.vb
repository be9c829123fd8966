' Supplies per-column aggregate parameters for the _ProvDescEmp entity's query and keeps the
' query's registrations in step with a cache. Reading a column property on AggregateClause returns
' a cached AggregateParameter. Only on the first read does it go through TearOff, whose matching
' property builds a new parameter from the column name and its Parameters entry and registers it
' with the entity's query. Every TearOff read registers another parameter, so the clause's caching
' is what stops a column from being added twice. AggregateClauseReset clears the cached fields and
' flushes the query's aggregate parameters, after which the next read of a column registers a
' fresh one.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDescEmp
	Inherits SqlClientEntity

#Region " Where Clause "

#Region "AggregateClause"

	Partial Public Class AggregateClause
		''' <summary>
		''' Lazily returns the aggregate parameter for ExtensaoDecisao_PDEmp. The first read creates
		''' and registers it through TearOff, and later reads return that same instance until
		''' AggregateClauseReset clears the field.
		''' </summary>
		Public ReadOnly Property ExtensaoDecisao_PDEmp() As AggregateParameter
			Get
				' Nothing means the column was either never read or was cleared by
				' AggregateClauseReset. Both cases must go through TearOff so the query gets a
				' parameter registered for it.
				If _ExtensaoDecisao_PDEmp_W Is Nothing Then
					' TearOff's getter both builds the parameter and adds it to the query. Storing
					' its result here is what keeps the next read from adding a second one.
					_ExtensaoDecisao_PDEmp_W = TearOff.ExtensaoDecisao_PDEmp
				End If
				Return _ExtensaoDecisao_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Example: reading InicioValidade_PDEmp twice yields one object and one
		''' AddAggregateParameter call. With AggregateClauseReset between the two reads, the second
		''' read builds and registers a new object instead.
		''' </summary>
		Public ReadOnly Property InicioValidade_PDEmp() As AggregateParameter
			Get
				' The check and the assignment are not guarded against concurrent reads, so a
				' clause is meant to be used by one caller building one query at a time.
				If _InicioValidade_PDEmp_W Is Nothing Then
					_InicioValidade_PDEmp_W = TearOff.InicioValidade_PDEmp
				End If
				Return _InicioValidade_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern for TerminoValidade_PDEmp. A caller holding the returned object across
		''' AggregateClauseReset keeps an object the clause no longer caches, and the next read here
		''' returns a different instance.
		''' </summary>
		Public ReadOnly Property TerminoValidade_PDEmp() As AggregateParameter
			Get
				If _TerminoValidade_PDEmp_W Is Nothing Then
					_TerminoValidade_PDEmp_W = TearOff.TerminoValidade_PDEmp
				End If
				Return _TerminoValidade_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Returns DiasTrabDescFolha_PDEmp's parameter. The backing field is filled here on the
		''' first read and set back to Nothing by AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property DiasTrabDescFolha_PDEmp() As AggregateParameter
			Get
				If _DiasTrabDescFolha_PDEmp_W Is Nothing Then
					_DiasTrabDescFolha_PDEmp_W = TearOff.DiasTrabDescFolha_PDEmp
				End If
				Return _DiasTrabDescFolha_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Returns DiasTrabDescAdiant_PDEmp's parameter, registering it with the entity's query
		''' only when the cached field is empty.
		''' </summary>
		Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As AggregateParameter
			Get
				If _DiasTrabDescAdiant_PDEmp_W Is Nothing Then
					_DiasTrabDescAdiant_PDEmp_W = TearOff.DiasTrabDescAdiant_PDEmp
				End If
				Return _DiasTrabDescAdiant_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Cached parameter for DiasTrabDescRescisao_PDEmp. Its field is one of those
		''' AggregateClauseReset sets back to Nothing, and the property and the reset line must stay
		''' paired if the column is renamed or removed.
		''' </summary>
		Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As AggregateParameter
			Get
				If _DiasTrabDescRescisao_PDEmp_W Is Nothing Then
					_DiasTrabDescRescisao_PDEmp_W = TearOff.DiasTrabDescRescisao_PDEmp
				End If
				Return _DiasTrabDescRescisao_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Cached parameter for CapEstorno_PDEmp, taken from TearOff's property of the same name on
		''' first read. Adding a column means adding a property like this, a matching line in
		''' AggregateClauseReset and a TearOff getter.
		''' </summary>
		Public ReadOnly Property CapEstorno_PDEmp() As AggregateParameter
			Get
				If _CapEstorno_PDEmp_W Is Nothing Then
					_CapEstorno_PDEmp_W = TearOff.CapEstorno_PDEmp
				End If
				Return _CapEstorno_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Returns the cached parameter for Observacao_PDEmp. The getter never returns Nothing,
		''' because an empty field is always filled from TearOff before the return.
		''' </summary>
		Public ReadOnly Property Observacao_PDEmp() As AggregateParameter
			Get
				If _Observacao_PDEmp_W Is Nothing Then
					_Observacao_PDEmp_W = TearOff.Observacao_PDEmp
				End If
				Return _Observacao_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Natureza_PDEmp's parameter is registered with the query the first time this property is
		''' read, not when the clause is created. Columns that are never read never appear in the
		''' query's aggregate parameters.
		''' </summary>
		Public ReadOnly Property Natureza_PDEmp() As AggregateParameter
			Get
				If _Natureza_PDEmp_W Is Nothing Then
					_Natureza_PDEmp_W = TearOff.Natureza_PDEmp
				End If
				Return _Natureza_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Cached parameter for Alocacao_PDEmp. Each column has its own field, so reading this one
		''' never causes any other column to be registered.
		''' </summary>
		Public ReadOnly Property Alocacao_PDEmp() As AggregateParameter
			Get
				If _Alocacao_PDEmp_W Is Nothing Then
					_Alocacao_PDEmp_W = TearOff.Alocacao_PDEmp
				End If
				Return _Alocacao_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Returns the cached parameter for AlocacaoDiasTrabDesc_PDEmp, which is a separate column
		''' with its own field despite sharing a prefix with Alocacao_PDEmp.
		''' </summary>
		Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As AggregateParameter
			Get
				If _AlocacaoDiasTrabDesc_PDEmp_W Is Nothing Then
					_AlocacaoDiasTrabDesc_PDEmp_W = TearOff.AlocacaoDiasTrabDesc_PDEmp
				End If
				Return _AlocacaoDiasTrabDesc_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Cached parameter for IncImp_PDEmp, following the same create-once, return-thereafter
		''' pattern as the other columns in this clause.
		''' </summary>
		Public ReadOnly Property IncImp_PDEmp() As AggregateParameter
			Get
				If _IncImp_PDEmp_W Is Nothing Then
					_IncImp_PDEmp_W = TearOff.IncImp_PDEmp
				End If
				Return _IncImp_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Drops every cached parameter and flushes the entity query's aggregate parameters in one
		''' call. Use it before building a new aggregate selection on the same entity, so previously
		''' read columns are not carried over.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Each cached field is set back to Nothing so the next read of that column goes through
		' TearOff again. A field missing from this list would keep returning its old parameter
		' after the flush.
		_CodProvDesc_PDEmp_W = Nothing
		_CodEmp_PDEmp_W = Nothing
		_Descricao_PDEmp_W = Nothing
		_Tipo_PDEmp_W = Nothing
		_TipoCalculo_PDEmp_W = Nothing
		_QtdeValor_PDEmp_W = Nothing
		_Porcentual_PDEmp_W = Nothing
		_BaseCalculo_PDEmp_W = Nothing
		_HoraExtraDSR_PDEmp_W = Nothing
		_PorcDSR_PDEmp_W = Nothing
		_RAIS_PDEmp_W = Nothing
		_CategDirf_PDEmp_W = Nothing
		_Rescisao_PDEmp_W = Nothing
		_Irrf_PDEmp_W = Nothing
		_Inss_PDEmp_W = Nothing
		_Fgts_PDEmp_W = Nothing
		_DecTerceiro_PDEmp_W = Nothing
		_Ferias_PDEmp_W = Nothing
		_PensaoAl_PDEmp_W = Nothing
		_ContSindical_PDEmp_W = Nothing
		_BaseAdtoQuinz_PDEmp_W = Nothing
		_AtInat_PDEmp_W = Nothing
		_VerbaIrrf_PDEmp_W = Nothing
		_VerbaDec_PDEmp_W = Nothing
		_VerbaInss_PDEmp_W = Nothing
		_Fixo_PDEmp_W = Nothing
		_ValorLimite_PDEmp_W = Nothing
		_ValorExterno_PDEmp_W = Nothing
		_Instituto_PDEmp_W = Nothing
		_UsrCad_PDEmp_W = Nothing
		_DataCad_PDEmp_W = Nothing
		_CodEntidade_PDEmp_W = Nothing
		_Cap_PDEmp_W = Nothing
		_UsrAlt_PDEmp_W = Nothing
		_DataAlt_PDEmp_W = Nothing
		_Retencao_PDEmp_W = Nothing
		_CodTv_PDEmp_W = Nothing
		_CodPesFav_PDEmp_W = Nothing
		_ChequeNominal_PDEmp_W = Nothing
		_DiasTrab_PDEmp_W = Nothing
		_CodEventoRes_PDEmp_W = Nothing
		_CodEventoPonto_PDEmp_W = Nothing
		_Salario_PDEmp_W = Nothing
		_Anexos_PDEmp_W = Nothing
		_NumProcINSS_PDEmp_W = Nothing
		_NumProcIRRF_PDEmp_W = Nothing
		_NumProcFGTS_PDEmp_W = Nothing
		_VerbaIrrfPlr_PDEmp_W = Nothing
		_DiasHoras_PDEmp_W = Nothing
		_CodIncINSS_PDEmp_W = Nothing
		_CodIncIRRF_PDEmp_W = Nothing
		_CodIncFGTS_PDEmp_W = Nothing
		' These later columns are cleared the same way as the earlier ones. The order of the
		' assignments does not matter, because each only touches its own field.
		_ExtensaoDecisao_PDEmp_W = Nothing
		_InicioValidade_PDEmp_W = Nothing
		_TerminoValidade_PDEmp_W = Nothing
		_DiasTrabDescFolha_PDEmp_W = Nothing
		_DiasTrabDescAdiant_PDEmp_W = Nothing
		_DiasTrabDescRescisao_PDEmp_W = Nothing
		_CapEstorno_PDEmp_W = Nothing
		_Observacao_PDEmp_W = Nothing
		_Natureza_PDEmp_W = Nothing
		_Alocacao_PDEmp_W = Nothing
		_AlocacaoDiasTrabDesc_PDEmp_W = Nothing
		_IncImp_PDEmp_W = Nothing
			' The query is flushed after the fields are cleared, so a cached parameter is never
			' handed back once the query has flushed its aggregate parameters.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

#Region "TearOffAggregateParameter"

		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause so each property can reach the entity's query through it.
			''' The clause's entity and its Query must already be set before any property here is
			''' read.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read builds a brand-new parameter and adds it to the query, with no caching.
			''' Reading CodProvDesc_PDEmp twice here adds two parameters, which is why callers go
			''' through AggregateClause's cached properties.
			''' </summary>
			Public ReadOnly Property CodProvDesc_PDEmp() As AggregateParameter
				Get
					' The first argument is the column name, identical to the property name as in
					' every getter of this class. The second comes from the Parameters member of
					' the same name.
					Dim where As AggregateParameter = New AggregateParameter("CodProvDesc_PDEmp", Parameters.CodProvDesc_PDEmp)
					' Registration happens inside the getter, so merely reading the property
					' changes the query's state.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' Returns the object just passed to AddAggregateParameter, which
					' AggregateClause then stores in its cache field.
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a parameter for CodEmp_PDEmp on every read. The name string and
			''' the Parameters member must change together if the column is renamed.
			''' </summary>
			Public ReadOnly Property CodEmp_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodEmp_PDEmp", Parameters.CodEmp_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Descricao_PDEmp", Parameters.Descricao_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Tipo_PDEmp", Parameters.Tipo_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCalculo_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoCalculo_PDEmp", Parameters.TipoCalculo_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeValor_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeValor_PDEmp", Parameters.QtdeValor_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porcentual_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Porcentual_PDEmp", Parameters.Porcentual_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' BaseCalculo_PDEmp follows the same build-register-return sequence. Skipping the
			''' AddAggregateParameter call would hand back a parameter the query never sees.
			''' </summary>
			Public ReadOnly Property BaseCalculo_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BaseCalculo_PDEmp", Parameters.BaseCalculo_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HoraExtraDSR_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HoraExtraDSR_PDEmp", Parameters.HoraExtraDSR_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDSR_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcDSR_PDEmp", Parameters.PorcDSR_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RAIS_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("RAIS_PDEmp", Parameters.RAIS_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategDirf_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CategDirf_PDEmp", Parameters.CategDirf_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Rescisao_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Rescisao_PDEmp", Parameters.Rescisao_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers a new Irrf_PDEmp parameter with the query each time. The query ends up
			''' with one entry per read, not one per column.
			''' </summary>
			Public ReadOnly Property Irrf_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Irrf_PDEmp", Parameters.Irrf_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Inss_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Inss_PDEmp", Parameters.Inss_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fgts_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Fgts_PDEmp", Parameters.Fgts_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DecTerceiro_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DecTerceiro_PDEmp", Parameters.DecTerceiro_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ferias_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Ferias_PDEmp", Parameters.Ferias_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PensaoAl_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PensaoAl_PDEmp", Parameters.PensaoAl_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContSindical_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContSindical_PDEmp", Parameters.ContSindical_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BaseAdtoQuinz_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BaseAdtoQuinz_PDEmp", Parameters.BaseAdtoQuinz_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AtInat_PDEmp", Parameters.AtInat_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaIrrf_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VerbaIrrf_PDEmp", Parameters.VerbaIrrf_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaDec_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VerbaDec_PDEmp", Parameters.VerbaDec_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaInss_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VerbaInss_PDEmp", Parameters.VerbaInss_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fixo_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Fixo_PDEmp", Parameters.Fixo_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorLimite_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorLimite_PDEmp", Parameters.ValorLimite_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorExterno_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorExterno_PDEmp", Parameters.ValorExterno_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Instituto_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Instituto_PDEmp", Parameters.Instituto_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_PDEmp", Parameters.UsrCad_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataCad_PDEmp's parameter is built from its Parameters entry like every other
			''' column. This getter gives no special treatment to dates.
			''' </summary>
			Public ReadOnly Property DataCad_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_PDEmp", Parameters.DataCad_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEntidade_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodEntidade_PDEmp", Parameters.CodEntidade_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cap_PDEmp", Parameters.Cap_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrAlt_PDEmp", Parameters.UsrAlt_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataAlt_PDEmp", Parameters.DataAlt_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retencao_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Retencao_PDEmp", Parameters.Retencao_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodTv_PDEmp", Parameters.CodTv_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesFav_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodPesFav_PDEmp", Parameters.CodPesFav_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChequeNominal_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ChequeNominal_PDEmp", Parameters.ChequeNominal_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasTrab_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiasTrab_PDEmp", Parameters.DiasTrab_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEventoRes_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodEventoRes_PDEmp", Parameters.CodEventoRes_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEventoPonto_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodEventoPonto_PDEmp", Parameters.CodEventoPonto_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Salario_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Salario_PDEmp", Parameters.Salario_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_PDEmp", Parameters.Anexos_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcINSS_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumProcINSS_PDEmp", Parameters.NumProcINSS_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcIRRF_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumProcIRRF_PDEmp", Parameters.NumProcIRRF_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcFGTS_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumProcFGTS_PDEmp", Parameters.NumProcFGTS_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaIrrfPlr_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VerbaIrrfPlr_PDEmp", Parameters.VerbaIrrfPlr_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasHoras_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiasHoras_PDEmp", Parameters.DiasHoras_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncINSS_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodIncINSS_PDEmp", Parameters.CodIncINSS_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncIRRF_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodIncIRRF_PDEmp", Parameters.CodIncIRRF_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncFGTS_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodIncFGTS_PDEmp", Parameters.CodIncFGTS_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ExtensaoDecisao_PDEmp's getter is the source AggregateClause uses on first read or
			''' after a reset. It creates a new parameter and registers it.
			''' </summary>
			Public ReadOnly Property ExtensaoDecisao_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ExtensaoDecisao_PDEmp", Parameters.ExtensaoDecisao_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Source for AggregateClause.InicioValidade_PDEmp. Each call here adds one more
			''' InicioValidade_PDEmp entry to the query.
			''' </summary>
			Public ReadOnly Property InicioValidade_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("InicioValidade_PDEmp", Parameters.InicioValidade_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Source for AggregateClause.TerminoValidade_PDEmp. The string literal keeps the
			''' column name the query will use for this parameter.
			''' </summary>
			Public ReadOnly Property TerminoValidade_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TerminoValidade_PDEmp", Parameters.TerminoValidade_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Source for AggregateClause.DiasTrabDescFolha_PDEmp. It builds and registers a fresh
			''' parameter each time it is read.
			''' </summary>
			Public ReadOnly Property DiasTrabDescFolha_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiasTrabDescFolha_PDEmp", Parameters.DiasTrabDescFolha_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Source for AggregateClause.DiasTrabDescAdiant_PDEmp. The clause's cache ensures this
			''' runs once per reset cycle.
			''' </summary>
			Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiasTrabDescAdiant_PDEmp", Parameters.DiasTrabDescAdiant_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Source for AggregateClause.DiasTrabDescRescisao_PDEmp. It reaches the query through
			''' the stored clause, the same way as the other getters.
			''' </summary>
			Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiasTrabDescRescisao_PDEmp", Parameters.DiasTrabDescRescisao_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Owning clause, set once in the constructor. Every property dereferences it, so a
			''' TearOffAggregateParameter built with Nothing throws on its first property read.
			''' </summary>
			Private _clause as AggregateClause
		End Class
#End Region

	End Class


#End Region	


#End Region	
	
End Class
