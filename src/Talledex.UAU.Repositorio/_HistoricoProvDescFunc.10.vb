' Builds equality filters on the columns of the entity's query. The TearOffWhereParameter
' properties each create a new WhereParameter for one column. Each one pairs the column name with
' the matching entry from Parameters and the Equal operand, registers it on the owning entity's
' Query against that entity's QuerySource, and then returns it. The WhereClause properties sit in
' front of the tear-off and cache each parameter in a per-column _W field, so a column is
' registered once however often the property is read. WhereClauseReset clears those fields and
' flushes the query's where parameters, so the next read starts a fresh set of conditions.
Imports Talledex.UAU.DAL
Imports System
Imports System.Data.SqlClient

Partial Public MustInherit Class _HistoricoProvDescFunc
	Inherits SqlClientEntity
#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning WhereClause so that each property below can reach its _entity. That
			''' entity's Query receives the new parameters, and its QuerySource is passed with each
			''' one.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Every read builds and registers a new parameter, so reading this property twice adds
			''' two Num_PDFunc conditions to the query. The caching properties on WhereClause read
			''' the tear-off only once per column, which keeps this from happening.
			''' </summary>
			Public ReadOnly Property Num_PDFunc() As WhereParameter
				Get
					' The string literal is the column name the condition filters on and must stay
					' in step with Parameters.Num_PDFunc, which supplies the matching parameter
					' definition. Every condition built in this class starts as an equality test.
					Dim where As WhereParameter = New WhereParameter("Num_PDFunc", Parameters.Num_PDFunc, WhereParameter.Operand.Equal)
					' Registration happens before the return, so the condition is already part of
					' the query even if the caller ignores the returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets the same instance that was passed to AddWhereParemeter, not
					' a copy built afterwards.
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Same construction as Num_PDFunc, for the CodProvDesc_PDFunc column; nothing is
			''' cached at this level.
			''' </summary>
			Public ReadOnly Property CodProvDesc_PDFunc() As WhereParameter
				Get
					' Example: reading this property three times while building one query creates
					' three WhereParameter objects on CodProvDesc_PDFunc, and all three are
					' registered.
					Dim where As WhereParameter = New WhereParameter("CodProvDesc_PDFunc", Parameters.CodProvDesc_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumCapRH_PDFunc() As WhereParameter
				Get
					' Column name and Parameters entry are both NumCapRH_PDFunc; a mismatch
					' between the two would filter one column using another column's parameter
					' definition.
					Dim where As WhereParameter = New WhereParameter("NumCapRH_PDFunc", Parameters.NumCapRH_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property CodEmp_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodEmp_PDFunc", Parameters.CodEmp_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Descricao_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Descricao_PDFunc", Parameters.Descricao_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Tipo_PDFunc() As WhereParameter
				Get
					' Like every property here, the operand is fixed at Equal at construction,
					' whatever type the Tipo_PDFunc column holds.
					Dim where As WhereParameter = New WhereParameter("Tipo_PDFunc", Parameters.Tipo_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property TipoCalculo_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoCalculo_PDFunc", Parameters.TipoCalculo_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property QtdeValor_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeValor_PDFunc", Parameters.QtdeValor_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Porcentual_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Porcentual_PDFunc", Parameters.Porcentual_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property BaseCalculo_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BaseCalculo_PDFunc", Parameters.BaseCalculo_PDFunc, WhereParameter.Operand.Equal)
					' The QuerySource from the entity is handed over with each parameter, so every
					' condition in this class is tied to that entity's source and not to one
					' chosen by the caller.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property HoraExtraDSR_PDFunc() As WhereParameter
				Get
					' Reading through the tear-off directly bypasses the WhereClause cache, so a
					' caller who mixes both paths for HoraExtraDSR_PDFunc can end up with two
					' registered conditions on it.
					Dim where As WhereParameter = New WhereParameter("HoraExtraDSR_PDFunc", Parameters.HoraExtraDSR_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property PorcDSR_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcDSR_PDFunc", Parameters.PorcDSR_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property RAIS_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RAIS_PDFunc", Parameters.RAIS_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property CategDirf_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CategDirf_PDFunc", Parameters.CategDirf_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Rescisao_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Rescisao_PDFunc", Parameters.Rescisao_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Irrf_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Irrf_PDFunc", Parameters.Irrf_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Inss_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Inss_PDFunc", Parameters.Inss_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Fgts_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Fgts_PDFunc", Parameters.Fgts_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DecTerceiro_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DecTerceiro_PDFunc", Parameters.DecTerceiro_PDFunc, WhereParameter.Operand.Equal)
					' Each property touches only _clause and the static Parameters entry, so
					' reading one column never affects the conditions already registered for
					' another.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Ferias_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Ferias_PDFunc", Parameters.Ferias_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property PensaoAl_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PensaoAl_PDFunc", Parameters.PensaoAl_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ContSindical_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContSindical_PDFunc", Parameters.ContSindical_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property BaseAdtoQuinz_PDFunc() As WhereParameter
				Get
					' No check is made for an earlier registration of BaseAdtoQuinz_PDFunc;
					' de-duplication is left entirely to the callers of the tear-off.
					Dim where As WhereParameter = New WhereParameter("BaseAdtoQuinz_PDFunc", Parameters.BaseAdtoQuinz_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property AtInat_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AtInat_PDFunc", Parameters.AtInat_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property VerbaIrrf_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VerbaIrrf_PDFunc", Parameters.VerbaIrrf_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property VerbaDec_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VerbaDec_PDFunc", Parameters.VerbaDec_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property VerbaInss_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VerbaInss_PDFunc", Parameters.VerbaInss_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Fixo_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Fixo_PDFunc", Parameters.Fixo_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ValorLimite_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorLimite_PDFunc", Parameters.ValorLimite_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ValorExterno_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorExterno_PDFunc", Parameters.ValorExterno_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Instituto_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Instituto_PDFunc", Parameters.Instituto_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property UsrCad_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_PDFunc", Parameters.UsrCad_PDFunc, WhereParameter.Operand.Equal)
					' Audit-style columns such as UsrCad_PDFunc are filtered the same way as data
					' columns: one new equality parameter per read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataCad_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_PDFunc", Parameters.DataCad_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property CodEntidade_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodEntidade_PDFunc", Parameters.CodEntidade_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Cap_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Cap_PDFunc", Parameters.Cap_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property UsrAlt_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrAlt_PDFunc", Parameters.UsrAlt_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataAlt_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAlt_PDFunc", Parameters.DataAlt_PDFunc, WhereParameter.Operand.Equal)
					' The date column gets the same Equal operand as the others, so it matches a
					' single exact value when the operand is left unchanged.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Retencao_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Retencao_PDFunc", Parameters.Retencao_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property CodTv_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodTv_PDFunc", Parameters.CodTv_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property CodPesFav_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodPesFav_PDFunc", Parameters.CodPesFav_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ChequeNominal_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ChequeNominal_PDFunc", Parameters.ChequeNominal_PDFunc, WhereParameter.Operand.Equal)
					' Like the rest, this depends on _clause having been set by the constructor; a
					' tear-off built with Nothing would fail here when it dereferences
					' _clause._entity.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DiasTrab_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DiasTrab_PDFunc", Parameters.DiasTrab_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property CodEventoRes_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodEventoRes_PDFunc", Parameters.CodEventoRes_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property CodEventoPonto_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodEventoPonto_PDFunc", Parameters.CodEventoPonto_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Anexos_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_PDFunc", Parameters.Anexos_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Salario_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Salario_PDFunc", Parameters.Salario_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Natureza_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Natureza_PDFunc", Parameters.Natureza_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumProcINSS_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumProcINSS_PDFunc", Parameters.NumProcINSS_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumProcIRRF_PDFunc() As WhereParameter
				Get
					' Same pattern for NumProcIRRF_PDFunc: construct, register on Query, return.
					Dim where As WhereParameter = New WhereParameter("NumProcIRRF_PDFunc", Parameters.NumProcIRRF_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumProcFGTS_PDFunc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumProcFGTS_PDFunc", Parameters.NumProcFGTS_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property VerbaIrrfPlr_PDFunc() As WhereParameter
				Get
					' The last tear-off column follows the identical pattern.
					Dim where As WhereParameter = New WhereParameter("VerbaIrrfPlr_PDFunc", Parameters.VerbaIrrfPlr_PDFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
	
			''' <summary>
			''' The only link back to the entity; every property reaches Query and QuerySource
			''' through this reference, and the constructor is the only place it is assigned.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' On the first read this fetches the Acao_PDFunc condition from the tear-off and keeps it
		''' in _Acao_PDFunc_W. Later reads return that same object without registering another
		''' parameter.
		''' </summary>
		Public ReadOnly Property Acao_PDFunc() As WhereParameter 
			Get
				' Nothing means either the first read or a read after WhereClauseReset; in both
				' cases the tear-off is asked again, which also registers a new condition on the
				' query.
				If _Acao_PDFunc_W Is Nothing Then
					_Acao_PDFunc_W = TearOff.Acao_PDFunc
				End If
				' Returns the cached instance, so repeated reads during one query all refer to a
				' single registered condition.
				Return _Acao_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Same lazy caching for CodEvento_PDFunc, backed by _CodEvento_PDFunc_W.
		''' </summary>
		Public ReadOnly Property CodEvento_PDFunc() As WhereParameter 
			Get
				' The test is on the field alone, so a cached parameter stays in use until
				' WhereClauseReset sets the field back to Nothing.
				If _CodEvento_PDFunc_W Is Nothing Then
					_CodEvento_PDFunc_W = TearOff.CodEvento_PDFunc
				End If
				Return _CodEvento_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Caches the Alocacao_PDFunc condition so repeated reads add only one condition to the
		''' query.
		''' </summary>
		Public ReadOnly Property Alocacao_PDFunc() As WhereParameter 
			Get
				If _Alocacao_PDFunc_W Is Nothing Then
					_Alocacao_PDFunc_W = TearOff.Alocacao_PDFunc
				End If
				Return _Alocacao_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Backed by _AlocacaoDiasTrabDesc_PDFunc_W; the field and the tear-off property must name
		''' the same column, or the cache would hold the wrong condition.
		''' </summary>
		Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As WhereParameter 
			Get
				If _AlocacaoDiasTrabDesc_PDFunc_W Is Nothing Then
					_AlocacaoDiasTrabDesc_PDFunc_W = TearOff.AlocacaoDiasTrabDesc_PDFunc
				End If
				Return _AlocacaoDiasTrabDesc_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Same lazy caching for TipoHistorico_PDFunc; its first read registers the parameter as a
		''' side effect of the tear-off call.
		''' </summary>
		Public ReadOnly Property TipoHistorico_PDFunc() As WhereParameter 
			Get
				If _TipoHistorico_PDFunc_W Is Nothing Then
					_TipoHistorico_PDFunc_W = TearOff.TipoHistorico_PDFunc
				End If
				Return _TipoHistorico_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Last cached property; after the first read, later reads return _IncImp_PDFunc_W and do
		''' not go back to the tear-off.
		''' </summary>
		Public ReadOnly Property IncImp_PDFunc() As WhereParameter 
			Get
				If _IncImp_PDFunc_W Is Nothing Then
					_IncImp_PDFunc_W = TearOff.IncImp_PDFunc
				End If
				Return _IncImp_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Starts a fresh set of conditions by doing two things, and both are needed. Each getter
		''' registers only when its field is Nothing, so flushing without clearing would leave
		''' cached parameters that the query no longer holds, and later reads would not add them
		''' back. Clearing without flushing would leave the old conditions in the query, and the
		''' next reads would add duplicates beside them.
		''' </summary>
		Public Sub WhereClauseReset()

		' Setting a field to Nothing makes the next read of that column go back to the tear-off
		' and register a new parameter.
		_Num_PDFunc_W = Nothing
		_CodProvDesc_PDFunc_W = Nothing
		_NumCapRH_PDFunc_W = Nothing
		_CodEmp_PDFunc_W = Nothing
		_Descricao_PDFunc_W = Nothing
		_Tipo_PDFunc_W = Nothing
		_TipoCalculo_PDFunc_W = Nothing
		_QtdeValor_PDFunc_W = Nothing
		_Porcentual_PDFunc_W = Nothing
		_BaseCalculo_PDFunc_W = Nothing
		_HoraExtraDSR_PDFunc_W = Nothing
		_PorcDSR_PDFunc_W = Nothing
		_RAIS_PDFunc_W = Nothing
		_CategDirf_PDFunc_W = Nothing
		_Rescisao_PDFunc_W = Nothing
		_Irrf_PDFunc_W = Nothing
		_Inss_PDFunc_W = Nothing
		_Fgts_PDFunc_W = Nothing
		_DecTerceiro_PDFunc_W = Nothing
		_Ferias_PDFunc_W = Nothing
		_PensaoAl_PDFunc_W = Nothing
		_ContSindical_PDFunc_W = Nothing
		_BaseAdtoQuinz_PDFunc_W = Nothing
		_AtInat_PDFunc_W = Nothing
		_VerbaIrrf_PDFunc_W = Nothing
		_VerbaDec_PDFunc_W = Nothing
		_VerbaInss_PDFunc_W = Nothing
		_Fixo_PDFunc_W = Nothing
		_ValorLimite_PDFunc_W = Nothing
		_ValorExterno_PDFunc_W = Nothing
		_Instituto_PDFunc_W = Nothing
		_UsrCad_PDFunc_W = Nothing
		_DataCad_PDFunc_W = Nothing
		_CodEntidade_PDFunc_W = Nothing
		_Cap_PDFunc_W = Nothing
		_UsrAlt_PDFunc_W = Nothing
		_DataAlt_PDFunc_W = Nothing
		_Retencao_PDFunc_W = Nothing
		_CodTv_PDFunc_W = Nothing
		_CodPesFav_PDFunc_W = Nothing
		_ChequeNominal_PDFunc_W = Nothing
		_DiasTrab_PDFunc_W = Nothing
		_CodEventoRes_PDFunc_W = Nothing
		_CodEventoPonto_PDFunc_W = Nothing
		_Anexos_PDFunc_W = Nothing
		_Salario_PDFunc_W = Nothing
		_Natureza_PDFunc_W = Nothing
		_NumProcINSS_PDFunc_W = Nothing
		_NumProcIRRF_PDFunc_W = Nothing
		_NumProcFGTS_PDFunc_W = Nothing
		_VerbaIrrfPlr_PDFunc_W = Nothing
		' The list must cover every _W field; a field left out would keep returning a parameter
		' that the flush below has taken out of the query.
		_DiasHoras_PDFunc_W = Nothing
		_CodIncINSS_PDFunc_W = Nothing
		_CodIncIRRF_PDFunc_W = Nothing
		_CodIncFGTS_PDFunc_W = Nothing
		_ExtensaoDecisao_PDFunc_W = Nothing
		_InicioValidade_PDFunc_W = Nothing
		_TerminoValidade_PDFunc_W = Nothing
		_DiasTrabDescFolha_PDFunc_W = Nothing
		_DiasTrabDescAdiant_PDFunc_W = Nothing
		_DiasTrabDescRescisao_PDFunc_W = Nothing
		_CapEstorno_PDFunc_W = Nothing
		_Observacao_PDFunc_W = Nothing
		_DataInicio_PDFunc_W = Nothing
		_DataTermino_PDFunc_W = Nothing
		' The cache fields used by the properties in this file are cleared here too, so reading
		' Acao_PDFunc after a reset registers it again.
		_Acao_PDFunc_W = Nothing
		_CodEvento_PDFunc_W = Nothing
		_Alocacao_PDFunc_W = Nothing
		_AlocacaoDiasTrabDesc_PDFunc_W = Nothing
		_TipoHistorico_PDFunc_W = Nothing
		_IncImp_PDFunc_W = Nothing
		' The flush acts on the entity's Query, the same object the tear-off registers on through
		' _clause._entity, so it covers conditions added through the cached properties and through
		' direct tear-off reads alike.
		Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class	
#End Region	

End Class
