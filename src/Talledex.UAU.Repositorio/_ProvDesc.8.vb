' Builds equality filters for the _ProvDesc entity's query, one for each column. The nested
' tear-off class keeps the owning WhereClause. On every property read it creates a WhereParameter
' from the column name, the matching Parameters entry and the Equal operand, registers it on the
' entity's Query under the entity's QuerySource, and returns it. The WhereClause properties below
' keep one such parameter per column in a _W field and call TearOff only while that field is
' empty, so repeated reads reuse a single parameter. WhereClauseReset empties those fields and
' flushes the query's where parameters, so filters built afterwards start again from nothing.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _ProvDesc
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffWhereParameter

	''' <summary>
	''' Owning clause; every property reaches the query through its _entity. The constructor assigns
	''' it once and nothing here replaces it.
	''' </summary>
	Private _clause As _ProvDesc.WhereClause

	''' <summary>
	''' The clause is stored as given. A Nothing clause only fails on the first property read, with
	''' a NullReferenceException when _clause._entity is dereferenced.
	''' </summary>
	Public Sub New(ByVal clause As _ProvDesc.WhereClause)
		Me._clause = clause
	End Sub

	''' <summary>
	''' Reading this getter has a side effect: each read builds a new WhereParameter and registers
	''' it. Reading it twice adds two separate Equal conditions on CodProvDesc_PD, and each one
	''' needs its own value.
	''' </summary>
	Public ReadOnly Property CodProvDesc_PD() As WhereParameter
		Get
			' The column name literal and Parameters.CodProvDesc_PD are supplied side by side, so
			' editing one without the other pairs a column name with a different column's
			' parameter. The operand is fixed to Equal when the parameter is created.
			Dim where As WhereParameter = New WhereParameter("CodProvDesc_PD", Parameters.CodProvDesc_PD, WhereParameter.Operand.Equal)
			' Registration uses the entity's QuerySource along with the Query, so the condition is
			' attached to the same source the entity queries from.
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			' Returned after registration so the caller can set the value to compare against on
			' the parameter just added.
			Return where
		End Get
	End Property

	Public ReadOnly Property Descricao_PD() As WhereParameter
		Get
			' The column name comes only from this string literal, not from the property name.
			' Renaming the property leaves the filtered column unchanged, and changing the literal
			' changes the column without touching callers.
			Dim where As WhereParameter = New WhereParameter("Descricao_PD", Parameters.Descricao_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Tipo_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Tipo_PD", Parameters.Tipo_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TipoCalculo_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("TipoCalculo_PD", Parameters.TipoCalculo_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property QtdeValor_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("QtdeValor_PD", Parameters.QtdeValor_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Porcentual_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Porcentual_PD", Parameters.Porcentual_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property BaseCalculo_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("BaseCalculo_PD", Parameters.BaseCalculo_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property HoraExtraDSR_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("HoraExtraDSR_PD", Parameters.HoraExtraDSR_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property PorcDSR_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("PorcDSR_PD", Parameters.PorcDSR_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property RAIS_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("RAIS_PD", Parameters.RAIS_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CategDirf_PD() As WhereParameter
		Get
			' Built through the same three steps as every tear-off property: construct with name,
			' parameter and Equal, register, return. A new column needs all three copied with its
			' own name and Parameters entry.
			Dim where As WhereParameter = New WhereParameter("CategDirf_PD", Parameters.CategDirf_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Rescisao_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Rescisao_PD", Parameters.Rescisao_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Irrf_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Irrf_PD", Parameters.Irrf_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Inss_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Inss_PD", Parameters.Inss_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Fgts_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Fgts_PD", Parameters.Fgts_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DecTerceiro_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("DecTerceiro_PD", Parameters.DecTerceiro_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Ferias_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Ferias_PD", Parameters.Ferias_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property PensaoAl_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("PensaoAl_PD", Parameters.PensaoAl_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ContSindical_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ContSindical_PD", Parameters.ContSindical_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property BaseAdtoQuinz_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("BaseAdtoQuinz_PD", Parameters.BaseAdtoQuinz_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AtInat_PD() As WhereParameter
		Get
			' A new object is created on every read, so a reference kept from an earlier read
			' still points at that earlier condition. Setting its value does not affect a
			' condition added by a later read.
			Dim where As WhereParameter = New WhereParameter("AtInat_PD", Parameters.AtInat_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property VerbaIrrf_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("VerbaIrrf_PD", Parameters.VerbaIrrf_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property VerbaDec_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("VerbaDec_PD", Parameters.VerbaDec_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property VerbaInss_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("VerbaInss_PD", Parameters.VerbaInss_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Fixo_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Fixo_PD", Parameters.Fixo_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorLimite_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ValorLimite_PD", Parameters.ValorLimite_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorExterno_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ValorExterno_PD", Parameters.ValorExterno_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Instituto_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Instituto_PD", Parameters.Instituto_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("UsrCad_PD", Parameters.UsrCad_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("DataCad_PD", Parameters.DataCad_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodEntidade_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CodEntidade_PD", Parameters.CodEntidade_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Cap_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Cap_PD", Parameters.Cap_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("UsrAlt_PD", Parameters.UsrAlt_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("DataAlt_PD", Parameters.DataAlt_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Retencao_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Retencao_PD", Parameters.Retencao_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodTv_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CodTv_PD", Parameters.CodTv_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodPesFav_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CodPesFav_PD", Parameters.CodPesFav_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ChequeNominal_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ChequeNominal_PD", Parameters.ChequeNominal_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DiasTrab_PD() As WhereParameter
		Get
			' Nothing here checks whether the query already holds a condition for this column.
			' Duplicates are prevented only by callers going through the caching properties of
			' WhereClause.
			Dim where As WhereParameter = New WhereParameter("DiasTrab_PD", Parameters.DiasTrab_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodEventoRes_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CodEventoRes_PD", Parameters.CodEventoRes_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodEventoPonto_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CodEventoPonto_PD", Parameters.CodEventoPonto_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Anexos_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Anexos_PD", Parameters.Anexos_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Salario_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Salario_PD", Parameters.Salario_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Natureza_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Natureza_PD", Parameters.Natureza_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumProcINSS_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("NumProcINSS_PD", Parameters.NumProcINSS_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumProcIRRF_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("NumProcIRRF_PD", Parameters.NumProcIRRF_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumProcFGTS_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("NumProcFGTS_PD", Parameters.NumProcFGTS_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property VerbaIrrfPlr_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("VerbaIrrfPlr_PD", Parameters.VerbaIrrfPlr_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DiasHoras_PD() As WhereParameter
		Get
			' DiasHoras_PD is also exposed by the WhereClause property of the same name, which
			' calls this getter once and caches the result in _DiasHoras_PD_W.
			Dim where As WhereParameter = New WhereParameter("DiasHoras_PD", Parameters.DiasHoras_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Backs the cached WhereClause property CodIncINSS_PD. That property reaches this getter only
	''' while _CodIncINSS_PD_W is Nothing.
	''' </summary>
	Public ReadOnly Property CodIncINSS_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CodIncINSS_PD", Parameters.CodIncINSS_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Backs the cached WhereClause property CodIncIRRF_PD in the same way, through
	''' _CodIncIRRF_PD_W.
	''' </summary>
	Public ReadOnly Property CodIncIRRF_PD() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CodIncIRRF_PD", Parameters.CodIncIRRF_PD, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

		End Class

#End Region	

	''' <summary>
	''' Lazily cached filter: the first read gets the parameter from TearOff, and later reads return
	''' that same instance until WhereClauseReset sets _DiasHoras_PD_W back to Nothing.
	''' </summary>
	Public ReadOnly Property DiasHoras_PD() As WhereParameter 
		Get
			' Not binds looser than Is and =, so this reads as Not ((_DiasHoras_PD_W Is Nothing) =
			' False). With the field empty: Is Nothing gives True, True = False gives False, and
			' Not gives True, so TearOff is called. With a cached parameter: False = False gives
			' True, Not gives False, and the cached value is returned.
			If Not _DiasHoras_PD_W is Nothing = False Then
				' Reading the TearOff property is what creates the condition for this column, so
				' this assignment is the only point in this getter where a new condition is
				' produced.
				_DiasHoras_PD_W = TearOff.DiasHoras_PD
			End If
			' Nothing is returned only if TearOff yielded Nothing. The field then stays empty and
			' the next read calls TearOff again.
			Return _DiasHoras_PD_W
		End Get
	End Property

	''' <summary>
	''' Has its own cache field separate from DiasHoras_PD, so filtering on both columns produces
	''' two parameters, one per column.
	''' </summary>
	Public ReadOnly Property CodIncINSS_PD() As WhereParameter 
		Get
			' Same precedence rule as above: the branch runs only while _CodIncINSS_PD_W is
			' Nothing.
			If Not _CodIncINSS_PD_W is Nothing = False Then
				_CodIncINSS_PD_W = TearOff.CodIncINSS_PD
			End If
			Return _CodIncINSS_PD_W
		End Get
	End Property

	Public ReadOnly Property CodIncIRRF_PD() As WhereParameter 
		Get
			' The first read fills _CodIncIRRF_PD_W, and until a reset every caller gets that one
			' parameter and sets its value on it.
			If Not _CodIncIRRF_PD_W is Nothing = False Then
				_CodIncIRRF_PD_W = TearOff.CodIncIRRF_PD
			End If
			Return _CodIncIRRF_PD_W
		End Get
	End Property
	
	''' <summary>
	''' Even a read made only to inspect the parameter triggers the TearOff call on first access, so
	''' the condition is created whether or not a value is set afterwards.
	''' </summary>
	Public ReadOnly Property CodIncFGTS_PD() As WhereParameter 
		Get
			If Not _CodIncFGTS_PD_W is Nothing = False Then
				_CodIncFGTS_PD_W = TearOff.CodIncFGTS_PD
			End If
			Return _CodIncFGTS_PD_W
		End Get
	End Property	

	Public ReadOnly Property ExtensaoDecisao_PD() As WhereParameter 
		Get
			' Checked per instance, so each WhereClause object caches its own ExtensaoDecisao_PD
			' parameter independently of others.
			If Not _ExtensaoDecisao_PD_W is Nothing = False Then
				_ExtensaoDecisao_PD_W = TearOff.ExtensaoDecisao_PD
			End If
			Return _ExtensaoDecisao_PD_W
		End Get
	End Property

	''' <summary>
	''' InicioValidade_PD and TerminoValidade_PD below use separate fields, so each gets its own
	''' parameter and value, both compared with Equal.
	''' </summary>
	Public ReadOnly Property InicioValidade_PD() As WhereParameter 
		Get
			If Not _InicioValidade_PD_W is Nothing = False Then
				_InicioValidade_PD_W = TearOff.InicioValidade_PD
			End If
			Return _InicioValidade_PD_W
		End Get
	End Property

	Public ReadOnly Property TerminoValidade_PD() As WhereParameter 
		Get
			If Not _TerminoValidade_PD_W is Nothing = False Then
				_TerminoValidade_PD_W = TearOff.TerminoValidade_PD
			End If
			Return _TerminoValidade_PD_W
		End Get
	End Property

	''' <summary>
	''' The three DiasTrabDesc properties that follow each cache in their own field. Reading one
	''' never fills or clears the others.
	''' </summary>
	Public ReadOnly Property DiasTrabDescFolha_PD() As WhereParameter 
		Get
			If Not _DiasTrabDescFolha_PD_W is Nothing = False Then
				_DiasTrabDescFolha_PD_W = TearOff.DiasTrabDescFolha_PD
			End If
			Return _DiasTrabDescFolha_PD_W
		End Get
	End Property

	Public ReadOnly Property DiasTrabDescAdiant_PD() As WhereParameter 
		Get
			If Not _DiasTrabDescAdiant_PD_W is Nothing = False Then
				_DiasTrabDescAdiant_PD_W = TearOff.DiasTrabDescAdiant_PD
			End If
			Return _DiasTrabDescAdiant_PD_W
		End Get
	End Property

	Public ReadOnly Property DiasTrabDescRescisao_PD() As WhereParameter 
		Get
			If Not _DiasTrabDescRescisao_PD_W is Nothing = False Then
				_DiasTrabDescRescisao_PD_W = TearOff.DiasTrabDescRescisao_PD
			End If
			Return _DiasTrabDescRescisao_PD_W
		End Get
	End Property

	Public ReadOnly Property CapEstorno_PD() As WhereParameter 
		Get
			' If the cached parameter's value is changed after the first read, later reads return
			' the changed object rather than a fresh one.
			If Not _CapEstorno_PD_W is Nothing = False Then
				_CapEstorno_PD_W = TearOff.CapEstorno_PD
			End If
			Return _CapEstorno_PD_W
		End Get
	End Property

	Public ReadOnly Property Observacao_PD() As WhereParameter 
		Get
			If Not _Observacao_PD_W is Nothing = False Then
				_Observacao_PD_W = TearOff.Observacao_PD
			End If
			Return _Observacao_PD_W
		End Get
	End Property

	''' <summary>
	''' Alocacao_PD and AlocacaoDiasTrabDesc_PD below are cached in different fields even though
	''' their names share a prefix.
	''' </summary>
	Public ReadOnly Property Alocacao_PD() As WhereParameter 
		Get
			If Not _Alocacao_PD_W is Nothing = False Then
				_Alocacao_PD_W = TearOff.Alocacao_PD
			End If
			Return _Alocacao_PD_W
		End Get
	End Property
	
	Public ReadOnly Property AlocacaoDiasTrabDesc_PD() As WhereParameter 
		Get
			If Not _AlocacaoDiasTrabDesc_PD_W is Nothing = False Then
				_AlocacaoDiasTrabDesc_PD_W = TearOff.AlocacaoDiasTrabDesc_PD
			End If
			Return _AlocacaoDiasTrabDesc_PD_W
		End Get
	End Property		
	
	''' <summary>
	''' Cached like the others in _IncImp_PD_W, which WhereClauseReset also clears.
	''' </summary>
	Public ReadOnly Property IncImp_PD() As WhereParameter 
		Get
			If Not _IncImp_PD_W is Nothing = False Then
				_IncImp_PD_W = TearOff.IncImp_PD
			End If
			Return _IncImp_PD_W
		End Get
	End Property

	''' <summary>
	''' Returns the clause to an empty state by clearing every _W cache field and then flushing the
	''' entity query's where parameters. Calling it on a clause with nothing cached only performs
	''' the flush.
	''' </summary>
	Public Sub WhereClauseReset()

		' Both steps are needed. Clearing only the fields would leave earlier conditions on the
		' query, and flushing only the query would let the properties keep returning parameters
		' obtained before the reset instead of building new ones.
		_CodProvDesc_PD_W = Nothing
		_Descricao_PD_W = Nothing
		_Tipo_PD_W = Nothing
		_TipoCalculo_PD_W = Nothing
		_QtdeValor_PD_W = Nothing
		_Porcentual_PD_W = Nothing
		_BaseCalculo_PD_W = Nothing
		_HoraExtraDSR_PD_W = Nothing
		_PorcDSR_PD_W = Nothing
		_RAIS_PD_W = Nothing
		_CategDirf_PD_W = Nothing
		_Rescisao_PD_W = Nothing
		_Irrf_PD_W = Nothing
		_Inss_PD_W = Nothing
		_Fgts_PD_W = Nothing
		_DecTerceiro_PD_W = Nothing
		_Ferias_PD_W = Nothing
		_PensaoAl_PD_W = Nothing
		_ContSindical_PD_W = Nothing
		_BaseAdtoQuinz_PD_W = Nothing
		_AtInat_PD_W = Nothing
		_VerbaIrrf_PD_W = Nothing
		_VerbaDec_PD_W = Nothing
		_VerbaInss_PD_W = Nothing
		_Fixo_PD_W = Nothing
		_ValorLimite_PD_W = Nothing
		_ValorExterno_PD_W = Nothing
		_Instituto_PD_W = Nothing
		_UsrCad_PD_W = Nothing
		_DataCad_PD_W = Nothing
		_CodEntidade_PD_W = Nothing
		_Cap_PD_W = Nothing
		_UsrAlt_PD_W = Nothing
		_DataAlt_PD_W = Nothing
		_Retencao_PD_W = Nothing
		_CodTv_PD_W = Nothing
		_CodPesFav_PD_W = Nothing
		_ChequeNominal_PD_W = Nothing
		_DiasTrab_PD_W = Nothing
		_CodEventoRes_PD_W = Nothing
		_CodEventoPonto_PD_W = Nothing
		_Anexos_PD_W = Nothing
		_Salario_PD_W = Nothing
		_Natureza_PD_W = Nothing
		_NumProcINSS_PD_W = Nothing
		_NumProcIRRF_PD_W = Nothing
		_NumProcFGTS_PD_W = Nothing
		_VerbaIrrfPlr_PD_W = Nothing
		' These fields back the cached properties above. A cache field added without a matching
		' line here would survive resets and keep returning its old parameter.
		_DiasHoras_PD_W = Nothing
		_CodIncINSS_PD_W = Nothing
		_CodIncIRRF_PD_W = Nothing
		_CodIncFGTS_PD_W = Nothing
		_ExtensaoDecisao_PD_W = Nothing
		_InicioValidade_PD_W = Nothing
		_TerminoValidade_PD_W = Nothing
		_DiasTrabDescFolha_PD_W = Nothing
		_DiasTrabDescAdiant_PD_W = Nothing
		_DiasTrabDescRescisao_PD_W = Nothing
		_CapEstorno_PD_W = Nothing
		_Observacao_PD_W = Nothing
		_Alocacao_PD_W = Nothing
		_AlocacaoDiasTrabDesc_PD_W = Nothing
		_IncImp_PD_W = Nothing
		' Flushes the query on this clause's own _entity, the same object the tear-off reaches as
		' _clause._entity when it is built with this clause.
		Me._entity.Query.FlushWhereParameters()

	End Sub

	End Class	

#End Region	

End Class
