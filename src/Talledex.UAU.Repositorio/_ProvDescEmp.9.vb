' Builds equality filters for the _ProvDescEmp entity's query, one column at a time. The nested
' TearOffWhereParameter holds a WhereClause. On every property read it creates a WhereParameter
' for one column with the Equal operand and hands it to the owning entity's Query, together with
' that entity's QuerySource. The WhereClause properties here wrap those tear-off reads and cache
' the result in a per-column field, so a column is registered once until WhereClauseReset clears
' the caches and flushes the query's where parameters. Callers read WhereClause properties for the
' columns to filter on, and reset before building a different filter on the same entity.
#Region "Using statements"
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _ProvDescEmp
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' The clause whose _entity every property reaches through. Each read dereferences
			''' _clause._entity anew, so the query that is changed belongs to whatever entity that
			''' clause refers to at the moment of the read.
			''' </summary>
			Private _clause As _ProvDescEmp.WhereClause

			''' <summary>
			''' Takes the WhereClause to work for. Nothing here checks it for Nothing, so a Nothing
			''' clause only shows up later, as a NullReferenceException on _clause._entity when a
			''' property is first read.
			''' </summary>
			Public Sub New(ByVal clause As _ProvDescEmp.WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Unlike the cached properties on WhereClause, each read of a property in this class
			''' builds a new WhereParameter and registers it. Reading CodProvDesc_PDEmp twice here
			''' therefore leaves two CodProvDesc_PDEmp conditions in the query.
			''' </summary>
			Public ReadOnly Property CodProvDesc_PDEmp() As WhereParameter
				Get
					' Pairs the column name string with the same-named member of Parameters and
					' fixes the operand to Equal. Every property in this class keeps the string
					' and the Parameters member identical, so a new column needs both kept in
					' step.
					Dim where As WhereParameter = New WhereParameter("CodProvDesc_PDEmp", Parameters.CodProvDesc_PDEmp, WhereParameter.Operand.Equal)
					' Registration happens inside a getter, so merely evaluating the property,
					' even in a debugger watch window, changes the query. The parameter is passed
					' together with the entity's QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Returns the same parameter object that was just passed to AddWhereParemeter,
					' so the caller can keep working with it after registration.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build, register and return sequence as CodProvDesc_PDEmp, here for
			''' CodEmp_PDEmp. The comparison is always Equal, and nothing in this getter lets the
			''' caller choose it beforehand.
			''' </summary>
			Public ReadOnly Property CodEmp_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodEmp_PDEmp", Parameters.CodEmp_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Descricao_PDEmp", Parameters.Descricao_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter has no guard, so even a read made without any intent to filter still adds
			''' a Tipo_PDEmp condition. Read tear-off properties only for columns that should really
			''' be filtered.
			''' </summary>
			Public ReadOnly Property Tipo_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Tipo_PDEmp", Parameters.Tipo_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCalculo_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoCalculo_PDEmp", Parameters.TipoCalculo_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeValor_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeValor_PDEmp", Parameters.QtdeValor_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porcentual_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Porcentual_PDEmp", Parameters.Porcentual_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BaseCalculo_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BaseCalculo_PDEmp", Parameters.BaseCalculo_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HoraExtraDSR_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HoraExtraDSR_PDEmp", Parameters.HoraExtraDSR_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDSR_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcDSR_PDEmp", Parameters.PorcDSR_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RAIS_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RAIS_PDEmp", Parameters.RAIS_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategDirf_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CategDirf_PDEmp", Parameters.CategDirf_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Getters in this class share no state except the query they append to. The order in
			''' which columns are read is therefore the order in which they reach AddWhereParemeter.
			''' </summary>
			Public ReadOnly Property Rescisao_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Rescisao_PDEmp", Parameters.Rescisao_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Irrf_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Irrf_PDEmp", Parameters.Irrf_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Inss_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Inss_PDEmp", Parameters.Inss_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fgts_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Fgts_PDEmp", Parameters.Fgts_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DecTerceiro_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DecTerceiro_PDEmp", Parameters.DecTerceiro_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ferias_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Ferias_PDEmp", Parameters.Ferias_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PensaoAl_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PensaoAl_PDEmp", Parameters.PensaoAl_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContSindical_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContSindical_PDEmp", Parameters.ContSindical_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BaseAdtoQuinz_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BaseAdtoQuinz_PDEmp", Parameters.BaseAdtoQuinz_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AtInat_PDEmp", Parameters.AtInat_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaIrrf_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VerbaIrrf_PDEmp", Parameters.VerbaIrrf_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaDec_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VerbaDec_PDEmp", Parameters.VerbaDec_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaInss_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VerbaInss_PDEmp", Parameters.VerbaInss_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every getter here, Fixo_PDEmp has no cache and never checks whether the query
			''' already holds a condition for this column. Avoiding repeat registration is left to
			''' the cache fields on WhereClause, which WhereClauseReset clears.
			''' </summary>
			Public ReadOnly Property Fixo_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Fixo_PDEmp", Parameters.Fixo_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorLimite_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorLimite_PDEmp", Parameters.ValorLimite_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorExterno_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorExterno_PDEmp", Parameters.ValorExterno_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Instituto_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Instituto_PDEmp", Parameters.Instituto_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_PDEmp", Parameters.UsrCad_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_PDEmp", Parameters.DataCad_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEntidade_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodEntidade_PDEmp", Parameters.CodEntidade_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Cap_PDEmp", Parameters.Cap_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrAlt_PDEmp", Parameters.UsrAlt_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAlt_PDEmp", Parameters.DataAlt_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retencao_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Retencao_PDEmp", Parameters.Retencao_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Both _clause._entity.Query and _clause._entity.QuerySource are looked up on each
			''' read rather than stored in the tear-off. One tear-off instance therefore follows its
			''' clause's entity for as long as it is used.
			''' </summary>
			Public ReadOnly Property CodTv_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodTv_PDEmp", Parameters.CodTv_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesFav_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodPesFav_PDEmp", Parameters.CodPesFav_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChequeNominal_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ChequeNominal_PDEmp", Parameters.ChequeNominal_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasTrab_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DiasTrab_PDEmp", Parameters.DiasTrab_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEventoRes_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodEventoRes_PDEmp", Parameters.CodEventoRes_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEventoPonto_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodEventoPonto_PDEmp", Parameters.CodEventoPonto_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Salario_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Salario_PDEmp", Parameters.Salario_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_PDEmp", Parameters.Anexos_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcINSS_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumProcINSS_PDEmp", Parameters.NumProcINSS_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcIRRF_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumProcIRRF_PDEmp", Parameters.NumProcIRRF_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcFGTS_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumProcFGTS_PDEmp", Parameters.NumProcFGTS_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaIrrfPlr_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VerbaIrrfPlr_PDEmp", Parameters.VerbaIrrfPlr_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasHoras_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DiasHoras_PDEmp", Parameters.DiasHoras_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncINSS_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodIncINSS_PDEmp", Parameters.CodIncINSS_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncIRRF_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodIncIRRF_PDEmp", Parameters.CodIncIRRF_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncFGTS_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodIncFGTS_PDEmp", Parameters.CodIncFGTS_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ExtensaoDecisao_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ExtensaoDecisao_PDEmp", Parameters.ExtensaoDecisao_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InicioValidade_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("InicioValidade_PDEmp", Parameters.InicioValidade_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' TerminoValidade_PDEmp is the last tear-off column in this class. WhereClauseReset
			''' also clears cache fields for further columns, such as DiasTrabDescFolha_PDEmp and
			''' Observacao_PDEmp.
			''' </summary>
			Public ReadOnly Property TerminoValidade_PDEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TerminoValidade_PDEmp", Parameters.TerminoValidade_PDEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class
#End Region

#Region "Helper Methods"
		''' <summary>
		''' Returns the WhereClause to an unfiltered state in two steps: it sets every per-column
		''' cache field to Nothing, then asks the entity's query to flush its where parameters.
		''' Clearing the caches sends the next read of a cached property back through the tear-off,
		''' which registers a fresh parameter. For example, read IncImp_PDEmp, call this, then read
		''' IncImp_PDEmp again: the second read goes through TearOff and registers anew rather than
		''' returning the old object.
		''' </summary>
		Public Sub WhereClauseReset()

			' CodProvDesc_PDEmp
			Me._CodProvDesc_PDEmp_W = Nothing

			' CodEmp_PDEmp
			Me._CodEmp_PDEmp_W = Nothing

			' Descricao_PDEmp
			Me._Descricao_PDEmp_W = Nothing

			' Tipo_PDEmp
			Me._Tipo_PDEmp_W = Nothing

			' TipoCalculo_PDEmp
			Me._TipoCalculo_PDEmp_W = Nothing

			' QtdeValor_PDEmp
			Me._QtdeValor_PDEmp_W = Nothing

			' Porcentual_PDEmp
			Me._Porcentual_PDEmp_W = Nothing

			' BaseCalculo_PDEmp
			Me._BaseCalculo_PDEmp_W = Nothing

			' HoraExtraDSR_PDEmp
			Me._HoraExtraDSR_PDEmp_W = Nothing

			' PorcDSR_PDEmp
			Me._PorcDSR_PDEmp_W = Nothing

			' RAIS_PDEmp
			Me._RAIS_PDEmp_W = Nothing

			' CategDirf_PDEmp
			Me._CategDirf_PDEmp_W = Nothing

			' Rescisao_PDEmp
			Me._Rescisao_PDEmp_W = Nothing

			' Irrf_PDEmp
			Me._Irrf_PDEmp_W = Nothing

			' Inss_PDEmp
			Me._Inss_PDEmp_W = Nothing

			' Fgts_PDEmp
			Me._Fgts_PDEmp_W = Nothing

			' DecTerceiro_PDEmp
			Me._DecTerceiro_PDEmp_W = Nothing

			' Ferias_PDEmp
			Me._Ferias_PDEmp_W = Nothing

			' PensaoAl_PDEmp
			Me._PensaoAl_PDEmp_W = Nothing

			' ContSindical_PDEmp
			Me._ContSindical_PDEmp_W = Nothing

			' BaseAdtoQuinz_PDEmp
			Me._BaseAdtoQuinz_PDEmp_W = Nothing

			' AtInat_PDEmp
			Me._AtInat_PDEmp_W = Nothing

			' VerbaIrrf_PDEmp
			Me._VerbaIrrf_PDEmp_W = Nothing

			' VerbaDec_PDEmp
			Me._VerbaDec_PDEmp_W = Nothing

			' VerbaInss_PDEmp
			Me._VerbaInss_PDEmp_W = Nothing

			' Fixo_PDEmp
			Me._Fixo_PDEmp_W = Nothing

			' ValorLimite_PDEmp
			Me._ValorLimite_PDEmp_W = Nothing

			' ValorExterno_PDEmp
			Me._ValorExterno_PDEmp_W = Nothing

			' Instituto_PDEmp
			Me._Instituto_PDEmp_W = Nothing

			' UsrCad_PDEmp
			Me._UsrCad_PDEmp_W = Nothing

			' DataCad_PDEmp
			Me._DataCad_PDEmp_W = Nothing

			' CodEntidade_PDEmp
			Me._CodEntidade_PDEmp_W = Nothing

			' Cap_PDEmp
			Me._Cap_PDEmp_W = Nothing

			' UsrAlt_PDEmp
			Me._UsrAlt_PDEmp_W = Nothing

			' DataAlt_PDEmp
			Me._DataAlt_PDEmp_W = Nothing

			' Retencao_PDEmp
			Me._Retencao_PDEmp_W = Nothing

			' CodTv_PDEmp
			Me._CodTv_PDEmp_W = Nothing

			' CodPesFav_PDEmp
			Me._CodPesFav_PDEmp_W = Nothing

			' ChequeNominal_PDEmp
			Me._ChequeNominal_PDEmp_W = Nothing

			' DiasTrab_PDEmp
			Me._DiasTrab_PDEmp_W = Nothing

			' CodEventoRes_PDEmp
			Me._CodEventoRes_PDEmp_W = Nothing

			' CodEventoPonto_PDEmp
			Me._CodEventoPonto_PDEmp_W = Nothing

			' Salario_PDEmp
			Me._Salario_PDEmp_W = Nothing

			' Anexos_PDEmp
			Me._Anexos_PDEmp_W = Nothing

			' NumProcINSS_PDEmp
			Me._NumProcINSS_PDEmp_W = Nothing

			' NumProcIRRF_PDEmp
			Me._NumProcIRRF_PDEmp_W = Nothing

			' NumProcFGTS_PDEmp
			Me._NumProcFGTS_PDEmp_W = Nothing

			' VerbaIrrfPlr_PDEmp
			Me._VerbaIrrfPlr_PDEmp_W = Nothing

			' DiasHoras_PDEmp
			Me._DiasHoras_PDEmp_W = Nothing

			' CodIncINSS_PDEmp
			Me._CodIncINSS_PDEmp_W = Nothing

			' CodIncIRRF_PDEmp
			Me._CodIncIRRF_PDEmp_W = Nothing

			' CodIncFGTS_PDEmp
			Me._CodIncFGTS_PDEmp_W = Nothing

			' ExtensaoDecisao_PDEmp
			Me._ExtensaoDecisao_PDEmp_W = Nothing

			' InicioValidade_PDEmp
			Me._InicioValidade_PDEmp_W = Nothing

			' TerminoValidade_PDEmp
			Me._TerminoValidade_PDEmp_W = Nothing

			' DiasTrabDescFolha_PDEmp
			Me._DiasTrabDescFolha_PDEmp_W = Nothing

			' DiasTrabDescAdiant_PDEmp
			Me._DiasTrabDescAdiant_PDEmp_W = Nothing

			' DiasTrabDescRescisao_PDEmp
			Me._DiasTrabDescRescisao_PDEmp_W = Nothing

			' CapEstorno_PDEmp
			Me._CapEstorno_PDEmp_W = Nothing

			' Observacao_PDEmp
			Me._Observacao_PDEmp_W = Nothing

			' Natureza_PDEmp
			Me._Natureza_PDEmp_W = Nothing

			' Alocacao_PDEmp
			Me._Alocacao_PDEmp_W = Nothing

			' AlocacaoDiasTrabDesc_PDEmp
			Me._AlocacaoDiasTrabDesc_PDEmp_W = Nothing

			' IncImp_PDEmp
			Me._IncImp_PDEmp_W = Nothing

			' Runs only after all cache fields have been cleared, so the caches and the query are
			' reset in one call. The cache fields are never removed from the query individually;
			' that is left to this single flush.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Creates the filter lazily. The first read goes through TearOff, which builds and
		''' registers the parameter, and later reads return that same object without touching the
		''' query. Example: reading this property twice registers one condition, while reading
		''' TearOff.AlocacaoDiasTrabDesc_PDEmp directly twice registers two. After WhereClauseReset,
		''' the next read registers one again.
		''' </summary>
		Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As WhereParameter
			Get
				' Nothing here means either that the property has not been read since the field
				' was created, or that WhereClauseReset cleared it. Both cases take the
				' registering path.
				If _AlocacaoDiasTrabDesc_PDEmp_W Is Nothing Then
					' This read of TearOff is the single point where the column gets registered.
					' If it throws, the assignment does not happen and the field stays Nothing, so
					' the next read tries again.
					_AlocacaoDiasTrabDesc_PDEmp_W = TearOff.AlocacaoDiasTrabDesc_PDEmp
				End If
				' Returns the cached object, so every caller sharing this WhereClause gets the
				' same WhereParameter for this column until the next reset.
				Return _AlocacaoDiasTrabDesc_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Same caching as AlocacaoDiasTrabDesc_PDEmp, but keyed on its own field _IncImp_PDEmp_W.
		''' Each column is cached independently, and the only shown way to clear these fields is
		''' WhereClauseReset, which clears all of them at once.
		''' </summary>
		Public ReadOnly Property IncImp_PDEmp() As WhereParameter
			Get
				If _IncImp_PDEmp_W Is Nothing Then
					' Registers IncImp_PDEmp through the tear-off on the first read only. A direct
					' TearOff.IncImp_PDEmp read elsewhere would add another condition that this
					' cache does not know about.
					_IncImp_PDEmp_W = TearOff.IncImp_PDEmp
				End If
				' Later reads return this object unchanged until WhereClauseReset sets the field
				' back to Nothing.
				Return _IncImp_PDEmp_W
			End Get
		End Property

#End Region

	End Class
#End Region

End Class
