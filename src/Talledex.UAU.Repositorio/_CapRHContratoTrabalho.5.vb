' Supplies per-column equality conditions and aggregate parameters for a query on an entity
' derived from SqlClientEntity. Inside WhereClause, TearOffWhereParameter builds a new
' WhereParameter for a column on every property read and registers it with the owning entity's
' Query. The WhereClause properties keep the first such parameter in a field, so repeated reads
' reuse one registered condition. WhereClauseReset clears those fields and flushes the query's
' where parameters, so the next read builds and registers a fresh condition. AggregateClause
' applies the same lazy caching to a TearOffAggregateParameter it creates on first use, tied to
' the BusinessEntity passed to its constructor.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapRHContratoTrabalho
	Inherits SqlClientEntity

	#Region "Where Clause"
    Partial Public Class WhereClause

		#Region "TearOff's"
		''' <summary>
		''' Hidden from COM. This tear-off class does the uncached work: each property read builds a
		''' parameter and adds it to the query, with no memory of earlier reads.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' Owning WhereClause. Every property reaches the entity's Query and QuerySource
			''' through this reference, so it must be set before any property is read. A Nothing
			''' clause makes each property throw a NullReferenceException.
			''' </summary>
			Private _clause As WhereClause

			''' <summary>
			''' Only stores the clause. Nothing is built or added to the query until one of the
			''' properties below is read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Pattern shared by every property in this class: build an equality parameter for one
			''' column, register it, and return it. Only the column name string and the Parameters
			''' member change from one property to the next.
			''' </summary>
			Public ReadOnly Property NumCapRH_CapRhCT() As WhereParameter
				Get
					' The operand is fixed to Equal when the parameter is built, so the condition
					' starts as column equals value. Parameters supplies the definition that
					' matches this column.
					Dim where As WhereParameter = New WhereParameter("NumCapRH_CapRhCT", Parameters.NumCapRH_CapRhCT, WhereParameter.Operand.Equal)
					' Side effect of reading the property: the parameter is added to the entity's
					' query under its QuerySource. Reading this property twice adds two separate
					' conditions on the same column, which is why WhereClause caches the result.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned instance is the one just registered. WhereClause stores it in
					' its own field so later reads do not register another.
					Return where
				End Get
			End Property

			Public ReadOnly Property TpAdmissao_CapRhCT() As WhereParameter
				Get
					' Same build-and-register step as above for another column. Each read still
					' produces a new registration.
					Dim where As WhereParameter = New WhereParameter("TpAdmissao_CapRhCT", Parameters.TpAdmissao_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndAdmissao_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IndAdmissao_CapRhCT", Parameters.IndAdmissao_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NatAtividade_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NatAtividade_CapRhCT", Parameters.NatAtividade_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtTerminoContrato_CapRhCT() As WhereParameter
				Get
					' Uses equality like every other column here. The condition matches only rows
					' whose stored value equals the one supplied.
					Dim where As WhereParameter = New WhereParameter("DtTerminoContrato_CapRhCT", Parameters.DtTerminoContrato_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TrabTemporario_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TrabTemporario_CapRhCT", Parameters.TrabTemporario_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MotivoContratacao_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MotivoContratacao_CapRhCT", Parameters.MotivoContratacao_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CpfSubstituido_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CpfSubstituido_CapRhCT", Parameters.CpfSubstituido_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CapRhCT() As WhereParameter
				Get
					' Read from the tear-off directly, this always yields a new registered
					' parameter. Go through the cached WhereClause property to avoid stacking
					' conditions.
					Dim where As WhereParameter = New WhereParameter("UsrAlt_CapRhCT", Parameters.UsrAlt_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAlt_CapRhCT", Parameters.DataAlt_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRegPrev_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoRegPrev_CapRhCT", Parameters.TipoRegPrev_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRegTrab_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoRegTrab_CapRhCT", Parameters.TipoRegTrab_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CotaDeficiencia_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CotaDeficiencia_CapRhCT", Parameters.CotaDeficiencia_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JustificativaContratacao_CapRhCT() As WhereParameter
				Get
					' The tear-off does no caching, so the number of conditions on this column
					' equals the number of reads through this path.
					Dim where As WhereParameter = New WhereParameter("JustificativaContratacao_CapRhCT", Parameters.JustificativaContratacao_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescSalarioVariavel_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DescSalarioVariavel_CapRhCT", Parameters.DescSalarioVariavel_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpEduc_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpEduc_CapRhCT", Parameters.EmpEduc_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEntEduc_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumEntEduc_CapRhCT", Parameters.NumEntEduc_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MtvDesligTSV_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MtvDesligTSV_CapRhCT", Parameters.MtvDesligTSV_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClauAsseg_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ClauAsseg_CapRhCT", Parameters.ClauAsseg_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TmpParc_CapRhCT() As WhereParameter
				Get
					' Reached from WhereClause.TmpParc_CapRhCT only when that property's cache
					' field is still Nothing.
					Dim where As WhereParameter = New WhereParameter("TmpParc_CapRhCT", Parameters.TmpParc_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JustificativaProrrogacao_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("JustificativaProrrogacao_CapRhCT", Parameters.JustificativaProrrogacao_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObjetoDeterminante_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObjetoDeterminante_CapRhCT", Parameters.ObjetoDeterminante_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NrProcTrab_CapRhCT() As WhereParameter
				Get
					' Called by WhereClause.NrProcTrab_CapRhCT on its first read, or on its first
					' read after WhereClauseReset.
					Dim where As WhereParameter = New WhereParameter("NrProcTrab_CapRhCT", Parameters.NrProcTrab_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MatriculaTSVE_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MatriculaTSVE_CapRhCT", Parameters.MatriculaTSVE_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesEntQualificadora_CapRhCT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodPesEntQualificadora_CapRhCT", Parameters.CodPesEntQualificadora_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesEstAtivPratica_CapRhCT() As WhereParameter
				Get
					' Reached through WhereClause.CodPesEstAtivPratica_CapRhCT under the same
					' once-per-reset rule as the other cached properties.
					Dim where As WhereParameter = New WhereParameter("CodPesEstAtivPratica_CapRhCT", Parameters.CodPesEstAtivPratica_CapRhCT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class
		#End Region	

		''' <summary>
		''' Lazy cache over the tear-off. The first read calls TearOff.TmpParc_CapRhCT, which builds
		''' the parameter and registers it; the result is kept in the field. Example: three reads in
		''' a row register one condition and return the same object three times.
		''' </summary>
		Public ReadOnly Property TmpParc_CapRhCT() As WhereParameter
			Get
				' This Nothing check is what stops a second registration. The field returns to
				' Nothing only through WhereClauseReset.
				If _TmpParc_CapRhCT_W Is Nothing Then
					_TmpParc_CapRhCT_W = TearOff.TmpParc_CapRhCT
				End If
				' After the first read this returns the stored instance without touching the
				' query.
				Return _TmpParc_CapRhCT_W
			End Get
		End Property

		Public ReadOnly Property JustificativaProrrogacao_CapRhCT() As WhereParameter
			Get
				' Same cache-then-return rule. Once filled, the field is reused until
				' WhereClauseReset clears it.
				If _JustificativaProrrogacao_CapRhCT_W Is Nothing Then
					_JustificativaProrrogacao_CapRhCT_W = TearOff.JustificativaProrrogacao_CapRhCT
				End If
				Return _JustificativaProrrogacao_CapRhCT_W
			End Get
		End Property

		Public ReadOnly Property ObjetoDeterminante_CapRhCT() As WhereParameter
			Get
				' The first read registers a condition through the tear-off. Later reads return
				' the stored parameter.
				If _ObjetoDeterminante_CapRhCT_W Is Nothing Then
					_ObjetoDeterminante_CapRhCT_W = TearOff.ObjetoDeterminante_CapRhCT
				End If
				Return _ObjetoDeterminante_CapRhCT_W
			End Get
		End Property

		Public ReadOnly Property NrProcTrab_CapRhCT() As WhereParameter
			Get
				' A fresh condition is registered only while the field is Nothing, that is, before
				' the first read or after a reset.
				If _NrProcTrab_CapRhCT_W Is Nothing Then
					_NrProcTrab_CapRhCT_W = TearOff.NrProcTrab_CapRhCT
				End If
				Return _NrProcTrab_CapRhCT_W
			End Get
		End Property

		Public ReadOnly Property MatriculaTSVE_CapRhCT() As WhereParameter
			Get
				' Caches the tear-off result so repeated reads add at most one condition per reset
				' cycle.
				If _MatriculaTSVE_CapRhCT_W Is Nothing Then
					_MatriculaTSVE_CapRhCT_W = TearOff.MatriculaTSVE_CapRhCT
				End If
				Return _MatriculaTSVE_CapRhCT_W
			End Get
		End Property

		Public ReadOnly Property CodPesEntQualificadora_CapRhCT() As WhereParameter
			Get
				' Same lazy pattern. The tear-off is consulted only when the field is empty.
				If _CodPesEntQualificadora_CapRhCT_W Is Nothing Then
					_CodPesEntQualificadora_CapRhCT_W = TearOff.CodPesEntQualificadora_CapRhCT
				End If
				Return _CodPesEntQualificadora_CapRhCT_W
			End Get
		End Property

		Public ReadOnly Property CodPesEstAtivPratica_CapRhCT() As WhereParameter
			Get
				' One registration per reset cycle for this column, held in its cache field.
				If _CodPesEstAtivPratica_CapRhCT_W Is Nothing Then
					_CodPesEstAtivPratica_CapRhCT_W = TearOff.CodPesEstAtivPratica_CapRhCT
				End If
				Return _CodPesEstAtivPratica_CapRhCT_W
			End Get
		End Property

        ''' <summary>
        ''' Returns the where clause to an empty state. It clears every cached parameter field and
        ''' then removes all where parameters from the entity's query. Example: after reading
        ''' TmpParc_CapRhCT and then calling this method, the next read of TmpParc_CapRhCT goes back
        ''' through the tear-off and registers a new condition.
        ''' </summary>
        Public Sub WhereClauseReset()

			' The fields must be cleared along with the flush. Otherwise a property read after the
			' flush would return its old cached parameter, which is no longer in the query, and no
			' condition would be added.
			_NumCapRH_CapRhCT_W = Nothing
			_TpAdmissao_CapRhCT_W = Nothing
			_IndAdmissao_CapRhCT_W = Nothing
			_NatAtividade_CapRhCT_W = Nothing
			_DtTerminoContrato_CapRhCT_W = Nothing
			_TrabTemporario_CapRhCT_W = Nothing
			_MotivoContratacao_CapRhCT_W = Nothing
			_CpfSubstituido_CapRhCT_W = Nothing
			_UsrAlt_CapRhCT_W = Nothing
			_DataAlt_CapRhCT_W = Nothing
			_TipoRegPrev_CapRhCT_W = Nothing
			_TipoRegTrab_CapRhCT_W = Nothing
			_CotaDeficiencia_CapRhCT_W = Nothing
			_JustificativaContratacao_CapRhCT_W = Nothing
			_DescSalarioVariavel_CapRhCT_W = Nothing
			_EmpEduc_CapRhCT_W = Nothing
			_NumEntEduc_CapRhCT_W = Nothing
			_MtvDesligTSV_CapRhCT_W = Nothing
			_ClauAsseg_CapRhCT_W = Nothing
			' This block covers the same set of fields that the cached properties fill, so none of
			' them survives a reset.
			_TmpParc_CapRhCT_W = Nothing
			_JustificativaProrrogacao_CapRhCT_W = Nothing
			_ObjetoDeterminante_CapRhCT_W = Nothing
			_NrProcTrab_CapRhCT_W = Nothing
			_MatriculaTSVE_CapRhCT_W = Nothing
			_CodPesEntQualificadora_CapRhCT_W = Nothing
			_CodPesEstAtivPratica_CapRhCT_W = Nothing
        
			' Removes every registered where parameter from the entity's query, including any
			' added by reading the tear-off directly.
			Me._entity.Query.FlushWhereParameters()

		End Sub
    End Class	
	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause

	    ''' <summary>
	    ''' Creates the TearOffAggregateParameter once per AggregateClause, passing Me so the
	    ''' tear-off can reach this clause. Later reads return the same instance.
	    ''' </summary>
	    Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				' The first read of any aggregate property passes through here, so the tear-off
				' exists before any of its members is used.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "NumCapRH_CapRhCT"
		''' <summary>
		''' Lazy cache: the first read takes the parameter from the tear-off and stores it, and
		''' later reads return the stored object.
		''' </summary>
		Public ReadOnly Property NumCapRH_CapRhCT() As AggregateParameter
			Get
				' Remains Nothing until this property is first read, so an unused column never
				' touches the tear-off.
				If _NumCapRH_CapRhCT_W Is Nothing Then
					_NumCapRH_CapRhCT_W = TearOff.NumCapRH_CapRhCT
				End If
				Return _NumCapRH_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "TpAdmissao_CapRhCT"
		Public ReadOnly Property TpAdmissao_CapRhCT() As AggregateParameter
			Get
				' Same once-only fetch as NumCapRH_CapRhCT. The field holds the result for later
				' reads.
				If _TpAdmissao_CapRhCT_W Is Nothing Then
					_TpAdmissao_CapRhCT_W = TearOff.TpAdmissao_CapRhCT
				End If
				Return _TpAdmissao_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "IndAdmissao_CapRhCT"
		Public ReadOnly Property IndAdmissao_CapRhCT() As AggregateParameter
			Get
				If _IndAdmissao_CapRhCT_W Is Nothing Then
					_IndAdmissao_CapRhCT_W = TearOff.IndAdmissao_CapRhCT
				End If
				Return _IndAdmissao_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "NatAtividade_CapRhCT"
		Public ReadOnly Property NatAtividade_CapRhCT() As AggregateParameter
			Get
				If _NatAtividade_CapRhCT_W Is Nothing Then
					_NatAtividade_CapRhCT_W = TearOff.NatAtividade_CapRhCT
				End If
				Return _NatAtividade_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "DtTerminoContrato_CapRhCT"
		Public ReadOnly Property DtTerminoContrato_CapRhCT() As AggregateParameter
			Get
				If _DtTerminoContrato_CapRhCT_W Is Nothing Then
					_DtTerminoContrato_CapRhCT_W = TearOff.DtTerminoContrato_CapRhCT
				End If
				Return _DtTerminoContrato_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "TrabTemporario_CapRhCT"
		Public ReadOnly Property TrabTemporario_CapRhCT() As AggregateParameter
			Get
				' Filled from the tear-off on first read and reused after that.
				If _TrabTemporario_CapRhCT_W Is Nothing Then
					_TrabTemporario_CapRhCT_W = TearOff.TrabTemporario_CapRhCT
				End If
				Return _TrabTemporario_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "MotivoContratacao_CapRhCT"
		Public ReadOnly Property MotivoContratacao_CapRhCT() As AggregateParameter
			Get
				If _MotivoContratacao_CapRhCT_W Is Nothing Then
					_MotivoContratacao_CapRhCT_W = TearOff.MotivoContratacao_CapRhCT
				End If
				Return _MotivoContratacao_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "CpfSubstituido_CapRhCT"
		Public ReadOnly Property CpfSubstituido_CapRhCT() As AggregateParameter
			Get
				If _CpfSubstituido_CapRhCT_W Is Nothing Then
					_CpfSubstituido_CapRhCT_W = TearOff.CpfSubstituido_CapRhCT
				End If
				Return _CpfSubstituido_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "UsrAlt_CapRhCT"
		Public ReadOnly Property UsrAlt_CapRhCT() As AggregateParameter
			Get
				If _UsrAlt_CapRhCT_W Is Nothing Then
					_UsrAlt_CapRhCT_W = TearOff.UsrAlt_CapRhCT
				End If
				Return _UsrAlt_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "DataAlt_CapRhCT"
		Public ReadOnly Property DataAlt_CapRhCT() As AggregateParameter
			Get
				' The tear-off is called only while this field is empty.
				If _DataAlt_CapRhCT_W Is Nothing Then
					_DataAlt_CapRhCT_W = TearOff.DataAlt_CapRhCT
				End If
				Return _DataAlt_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "TipoRegPrev_CapRhCT"
		Public ReadOnly Property TipoRegPrev_CapRhCT() As AggregateParameter
			Get
				If _TipoRegPrev_CapRhCT_W Is Nothing Then
					_TipoRegPrev_CapRhCT_W = TearOff.TipoRegPrev_CapRhCT
				End If
				Return _TipoRegPrev_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "TipoRegTrab_CapRhCT"
		Public ReadOnly Property TipoRegTrab_CapRhCT() As AggregateParameter
			Get
				If _TipoRegTrab_CapRhCT_W Is Nothing Then
					_TipoRegTrab_CapRhCT_W = TearOff.TipoRegTrab_CapRhCT
				End If
				Return _TipoRegTrab_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "CotaDeficiencia_CapRhCT"
		Public ReadOnly Property CotaDeficiencia_CapRhCT() As AggregateParameter
			Get
				If _CotaDeficiencia_CapRhCT_W Is Nothing Then
					_CotaDeficiencia_CapRhCT_W = TearOff.CotaDeficiencia_CapRhCT
				End If
				Return _CotaDeficiencia_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "JustificativaContratacao_CapRhCT"
		Public ReadOnly Property JustificativaContratacao_CapRhCT() As AggregateParameter
			Get
				' Cached the same way; repeated reads give the same AggregateParameter instance.
				If _JustificativaContratacao_CapRhCT_W Is Nothing Then
					_JustificativaContratacao_CapRhCT_W = TearOff.JustificativaContratacao_CapRhCT
				End If
				Return _JustificativaContratacao_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "DescSalarioVariavel_CapRhCT"
		Public ReadOnly Property DescSalarioVariavel_CapRhCT() As AggregateParameter
			Get
				If _DescSalarioVariavel_CapRhCT_W Is Nothing Then
					_DescSalarioVariavel_CapRhCT_W = TearOff.DescSalarioVariavel_CapRhCT
				End If
				Return _DescSalarioVariavel_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "EmpEduc_CapRhCT"
		Public ReadOnly Property EmpEduc_CapRhCT() As AggregateParameter
			Get
				If _EmpEduc_CapRhCT_W Is Nothing Then
					_EmpEduc_CapRhCT_W = TearOff.EmpEduc_CapRhCT
				End If
				Return _EmpEduc_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "NumEntEduc_CapRhCT"
		Public ReadOnly Property NumEntEduc_CapRhCT() As AggregateParameter
			Get
				If _NumEntEduc_CapRhCT_W Is Nothing Then
					_NumEntEduc_CapRhCT_W = TearOff.NumEntEduc_CapRhCT
				End If
				Return _NumEntEduc_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "MtvDesligTSV_CapRhCT"
		Public ReadOnly Property MtvDesligTSV_CapRhCT() As AggregateParameter
			Get
				' First read fetches from the tear-off, and later reads skip it.
				If _MtvDesligTSV_CapRhCT_W Is Nothing Then
					_MtvDesligTSV_CapRhCT_W = TearOff.MtvDesligTSV_CapRhCT
				End If
				Return _MtvDesligTSV_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "ClauAsseg_CapRhCT"
		Public ReadOnly Property ClauAsseg_CapRhCT() As AggregateParameter
			Get
				If _ClauAsseg_CapRhCT_W Is Nothing Then
					_ClauAsseg_CapRhCT_W = TearOff.ClauAsseg_CapRhCT
				End If
				Return _ClauAsseg_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "TmpParc_CapRhCT"
		Public ReadOnly Property TmpParc_CapRhCT() As AggregateParameter
			Get
				' Same name as the WhereClause property, but this one caches an AggregateParameter
				' in the AggregateClause field of the same name.
				If _TmpParc_CapRhCT_W Is Nothing Then
					_TmpParc_CapRhCT_W = TearOff.TmpParc_CapRhCT
				End If
				Return _TmpParc_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "JustificativaProrrogacao_CapRhCT"
		Public ReadOnly Property JustificativaProrrogacao_CapRhCT() As AggregateParameter
			Get
				If _JustificativaProrrogacao_CapRhCT_W Is Nothing Then
					_JustificativaProrrogacao_CapRhCT_W = TearOff.JustificativaProrrogacao_CapRhCT
				End If
				Return _JustificativaProrrogacao_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "ObjetoDeterminante_CapRhCT"
		Public ReadOnly Property ObjetoDeterminante_CapRhCT() As AggregateParameter
			Get
				' Same lazy fill as the other aggregate properties.
				If _ObjetoDeterminante_CapRhCT_W Is Nothing Then
					_ObjetoDeterminante_CapRhCT_W = TearOff.ObjetoDeterminante_CapRhCT
				End If
				Return _ObjetoDeterminante_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "NrProcTrab_CapRhCT"
		Public ReadOnly Property NrProcTrab_CapRhCT() As AggregateParameter
			Get
				If _NrProcTrab_CapRhCT_W Is Nothing Then
					_NrProcTrab_CapRhCT_W = TearOff.NrProcTrab_CapRhCT
				End If
				Return _NrProcTrab_CapRhCT_W
			End Get
		End Property
		#End Region

		#Region "MatriculaTSVE_CapRhCT"
		Public ReadOnly Property MatriculaTSVE_CapRhCT() As AggregateParameter
			Get
				' Filled on first read and returned directly after that.
				If _MatriculaTSVE_CapRhCT_W Is Nothing Then
					_MatriculaTSVE_CapRhCT_W = TearOff.MatriculaTSVE_CapRhCT
				End If
				Return _MatriculaTSVE_CapRhCT_W
			End Get
		End Property
		#End Region

		''' <summary>
		''' Cache fields for the aggregate properties. Each starts as Nothing and is filled by its
		''' property on first read.
		''' </summary>
		Private _NumCapRH_CapRhCT_W As AggregateParameter = Nothing
		Private _TpAdmissao_CapRhCT_W As AggregateParameter = Nothing
		Private _IndAdmissao_CapRhCT_W As AggregateParameter = Nothing
		Private _NatAtividade_CapRhCT_W As AggregateParameter = Nothing
		Private _DtTerminoContrato_CapRhCT_W As AggregateParameter = Nothing
		Private _TrabTemporario_CapRhCT_W As AggregateParameter = Nothing
		Private _MotivoContratacao_CapRhCT_W As AggregateParameter = Nothing
		Private _CpfSubstituido_CapRhCT_W As AggregateParameter = Nothing
		Private _UsrAlt_CapRhCT_W As AggregateParameter = Nothing
		Private _DataAlt_CapRhCT_W As AggregateParameter = Nothing
		Private _TipoRegPrev_CapRhCT_W As AggregateParameter = Nothing
		Private _TipoRegTrab_CapRhCT_W As AggregateParameter = Nothing
		Private _CotaDeficiencia_CapRhCT_W As AggregateParameter = Nothing
		Private _JustificativaContratacao_CapRhCT_W As AggregateParameter = Nothing
		Private _DescSalarioVariavel_CapRhCT_W As AggregateParameter = Nothing
		Private _EmpEduc_CapRhCT_W As AggregateParameter = Nothing
		Private _NumEntEduc_CapRhCT_W As AggregateParameter = Nothing
		Private _MtvDesligTSV_CapRhCT_W As AggregateParameter = Nothing
		Private _ClauAsseg_CapRhCT_W As AggregateParameter = Nothing
		Private _TmpParc_CapRhCT_W As AggregateParameter = Nothing
		Private _JustificativaProrrogacao_CapRhCT_W As AggregateParameter = Nothing
		Private _ObjetoDeterminante_CapRhCT_W As AggregateParameter = Nothing
		Private _NrProcTrab_CapRhCT_W As AggregateParameter = Nothing
		Private _MatriculaTSVE_CapRhCT_W As AggregateParameter = Nothing
		''' <summary>
		''' Declared along with the others and starts as Nothing like every field in this list.
		''' </summary>
		Private _CodPesEntQualificadora_CapRhCT_W As AggregateParameter = Nothing
		Private _CodPesEstAtivPratica_CapRhCT_W As AggregateParameter = Nothing

		''' <summary>
		''' The entity passed to the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Backing field for TearOff. It starts as Nothing and is created on the first read of
		''' TearOff.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
		
	    ''' <summary>
	    ''' Stores the entity only. The tear-off and the aggregate parameters are created on demand
	    ''' by the properties above.
	    ''' </summary>
	    Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
	    End Sub
	
	End Class	

	#End Region	

End Class
