' Builds the filters and aggregate entries for this entity's query by caching one parameter object
' per column. In the where clause, the nested tear-off class turns a column into a WhereParameter
' with the Equal operand and registers it on the entity's Query against its QuerySource. The
' clause's own properties keep the first parameter each column returns, so later reads reuse it
' and do not register it again. WhereClauseReset first sets every cached where parameter to
' Nothing and then flushes the query's where list, so the next reads register filters again. The
' aggregate clause is bound to one entity when it is built, creates its tear-off on first use and
' caches one AggregateParameter per column in the same way.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContratoVendaHist
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "WhereParameter TearOff's"
		''' <summary>
		''' ComVisible(false) keeps this type hidden from COM, even when the assembly as a whole is
		''' COM-visible.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffWhereParameter

			''' <summary>
			''' The owning clause is kept so each getter can reach the clause's entity, its Query
			''' and its QuerySource.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				' The clause is stored as given, with no check for Nothing. A tear-off built with
				' Nothing would throw a NullReferenceException on the first property read, when
				' the getter reaches _clause._entity.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every property in this tear-off follows one pattern: build a parameter for the
			''' column, add it to the entity's query, and hand it back.
			''' </summary>
			Public ReadOnly Property Empresa_conv() As WhereParameter
				Get
					' Each read builds a new parameter with the Equal operand and this column's
					' entry from Parameters. Two reads therefore give two separate objects, not
					' one shared filter.
					Dim where As WhereParameter = New WhereParameter("Empresa_conv", Parameters.Empresa_conv, WhereParameter.Operand.Equal)
					' Registration happens inside the getter. Just reading the property adds a
					' filter to the query, and reading it twice adds this column twice.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets the same reference that was just passed to
					' AddWhereParemeter. The getter adds nothing besides that registration.
					Return where
				End Get
			End Property

			''' <summary>
			''' Only the column string and the Parameters member differ from Empresa_conv. The Equal
			''' operand, the registration call and the return are the same for every column in this
			''' class.
			''' </summary>
			Public ReadOnly Property Obra_conv() As WhereParameter
				Get
					' Parameters is reached without any instance, so this column's entry is a
					' shared member. Every tear-off and every entity uses that same entry as the
					' source of this filter's parameter.
					Dim where As WhereParameter = New WhereParameter("Obra_conv", Parameters.Obra_conv, WhereParameter.Operand.Equal)
					' The Query and QuerySource are read from the clause's entity at the moment of
					' the read, not when the tear-off is built. The filter goes to whatever Query
					' that entity holds at that time.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading NumContrato_conv and then Empresa_conv on the tear-off adds two filters to
			''' the entity's query, one for each read.
			''' </summary>
			Public ReadOnly Property NumContrato_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumContrato_conv", Parameters.NumContrato_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumHist_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumHist_conv", Parameters.NumHist_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_conv", Parameters.UsrCad_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCli_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodCli_conv", Parameters.CodCli_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Date columns such as DataCad_conv also get Equal as their operand here, so the
			''' filter as built compares against one exact value.
			''' </summary>
			Public ReadOnly Property DataCad_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_conv", Parameters.DataCad_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The pattern is the same as DataCad_conv: one Equal filter on DataInicio_conv for
			''' each read of this getter.
			''' </summary>
			Public ReadOnly Property DataInicio_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataInicio_conv", Parameters.DataInicio_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataFim_conv", Parameters.DataFim_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTipoCon_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodTipoCon_conv", Parameters.CodTipoCon_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTipoEst_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodTipoEst_conv", Parameters.CodTipoEst_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_conv", Parameters.Anexos_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Status_conv", Parameters.Status_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Objeto_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Objeto_conv", Parameters.Objeto_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The clause's cached Obs_conv property calls this getter only when its cache field is
			''' Nothing. Reading through the clause therefore runs this at most once per column
			''' between resets.
			''' </summary>
			Public ReadOnly Property Obs_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obs_conv", Parameters.Obs_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnderEntrega_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EnderEntrega_conv", Parameters.EnderEntrega_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SetorEntrega_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("SetorEntrega_conv", Parameters.SetorEntrega_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CidadeEntrega_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CidadeEntrega_conv", Parameters.CidadeEntrega_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UfEntrega_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UfEntrega_conv", Parameters.UfEntrega_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CepEntrega_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CepEntrega_conv", Parameters.CepEntrega_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReferEntrega_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ReferEntrega_conv", Parameters.ReferEntrega_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading Situacao_conv twice through the tear-off puts two separate Situacao_conv
			''' filters on the query. The clause's cached property of the same name reads it once.
			''' </summary>
			Public ReadOnly Property Situacao_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Situacao_conv", Parameters.Situacao_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAssinatura_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAssinatura_conv", Parameters.DataAssinatura_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVencimento_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataVencimento_conv", Parameters.DataVencimento_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIniObra_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataIniObra_conv", Parameters.DataIniObra_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrestConta_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataPrestConta_conv", Parameters.DataPrestConta_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrazoProrrog_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PrazoProrrog_conv", Parameters.PrazoProrrog_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCm_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCm_conv", Parameters.NumCm_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContrOrgao_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumContrOrgao_conv", Parameters.NumContrOrgao_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesProp_Conv() As WhereParameter
				Get
					' The capital C in Conv is used the same way in the column string, the
					' Parameters member, the property and the cache field.
					Dim where As WhereParameter = New WhereParameter("CodPesProp_Conv", Parameters.CodPesProp_Conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column string and the Parameters member must name the same column. Otherwise the
			''' filter would use one column's parameter while naming another column.
			''' </summary>
			Public ReadOnly Property StatusPrestConta_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("StatusPrestConta_conv", Parameters.StatusPrestConta_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AdmCarteira_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AdmCarteira_conv", Parameters.AdmCarteira_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcultarCustasAdm_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OcultarCustasAdm_conv", Parameters.OcultarCustasAdm_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarCodServicoFiscal_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UtilizarCodServicoFiscal_conv", Parameters.UtilizarCodServicoFiscal_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last column in the tear-off. WhereClauseReset clears one cache field for
			''' each column here, so a new column needs a getter here, a cached property and field
			''' in the clause, and a line in the reset.
			''' </summary>
			Public ReadOnly Property MunicipioPorAcomp_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MunicipioPorAcomp_conv", Parameters.MunicipioPorAcomp_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Because this class is nested inside WhereClause, it can read the clause's private
			''' _entity directly.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Obs_conv() As WhereParameter 
			Get
				' This cache is what keeps a column from being added more than once. The first
				' read asks TearOff, which registers the parameter, and later reads return that
				' same object. Going through TearOff directly registers a fresh filter on each
				' read.
				If _Obs_conv_W Is Nothing Then
					' TearOff.Obs_conv registers and returns in one step. The field then holds the
					' exact object that was passed to AddWhereParemeter.
					_Obs_conv_W = TearOff.Obs_conv
				End If
				Return _Obs_conv_W
			End Get
		End Property

		''' <summary>
		''' Same check-then-fill as Obs_conv. The first read registers one EnderEntrega_conv filter,
		''' and every later read returns that object until the next reset.
		''' </summary>
		Public ReadOnly Property EnderEntrega_conv() As WhereParameter 
			Get
				' The field being Nothing is the only marker that the column has no filter from
				' this clause. No separate flag records registration.
				If _EnderEntrega_conv_W Is Nothing Then
					_EnderEntrega_conv_W = TearOff.EnderEntrega_conv
				End If
				Return _EnderEntrega_conv_W
			End Get
		End Property

		''' <summary>
		''' The first read after construction or reset adds the SetorEntrega_conv filter. Later
		''' reads add nothing.
		''' </summary>
		Public ReadOnly Property SetorEntrega_conv() As WhereParameter 
			Get
				If _SetorEntrega_conv_W Is Nothing Then
					_SetorEntrega_conv_W = TearOff.SetorEntrega_conv
				End If
				Return _SetorEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property CidadeEntrega_conv() As WhereParameter 
			Get
				If _CidadeEntrega_conv_W Is Nothing Then
					_CidadeEntrega_conv_W = TearOff.CidadeEntrega_conv
				End If
				Return _CidadeEntrega_conv_W
			End Get
		End Property

		''' <summary>
		''' UfEntrega_conv follows the same rule: one registration per column between resets,
		''' however many times the property is read.
		''' </summary>
		Public ReadOnly Property UfEntrega_conv() As WhereParameter 
			Get
				If _UfEntrega_conv_W Is Nothing Then
					_UfEntrega_conv_W = TearOff.UfEntrega_conv
				End If
				Return _UfEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property CepEntrega_conv() As WhereParameter 
			Get
				If _CepEntrega_conv_W Is Nothing Then
					_CepEntrega_conv_W = TearOff.CepEntrega_conv
				End If
				Return _CepEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property ReferEntrega_conv() As WhereParameter 
			Get
				If _ReferEntrega_conv_W Is Nothing Then
					_ReferEntrega_conv_W = TearOff.ReferEntrega_conv
				End If
				Return _ReferEntrega_conv_W
			End Get
		End Property

		''' <summary>
		''' For example, three reads of Situacao_conv call TearOff once and add one filter, and they
		''' return the same object each time. After WhereClauseReset, a fourth read calls TearOff
		''' again and adds a new filter.
		''' </summary>
		Public ReadOnly Property Situacao_conv() As WhereParameter 
			Get
				If _Situacao_conv_W Is Nothing Then
					_Situacao_conv_W = TearOff.Situacao_conv
				End If
				Return _Situacao_conv_W
			End Get
		End Property

		''' <summary>
		''' DataAssinatura_conv is cached like the other columns. A caller that needs two different
		''' filters on this column cannot get them through this property, only through TearOff.
		''' </summary>
		Public ReadOnly Property DataAssinatura_conv() As WhereParameter 
			Get
				If _DataAssinatura_conv_W Is Nothing Then
					_DataAssinatura_conv_W = TearOff.DataAssinatura_conv
				End If
				Return _DataAssinatura_conv_W
			End Get
		End Property

		Public ReadOnly Property DataVencimento_conv() As WhereParameter 
			Get
				If _DataVencimento_conv_W Is Nothing Then
					_DataVencimento_conv_W = TearOff.DataVencimento_conv
				End If
				Return _DataVencimento_conv_W
			End Get
		End Property

		Public ReadOnly Property DataIniObra_conv() As WhereParameter 
			Get
				If _DataIniObra_conv_W Is Nothing Then
					_DataIniObra_conv_W = TearOff.DataIniObra_conv
				End If
				Return _DataIniObra_conv_W
			End Get
		End Property

		Public ReadOnly Property DataPrestConta_conv() As WhereParameter 
			Get
				If _DataPrestConta_conv_W Is Nothing Then
					_DataPrestConta_conv_W = TearOff.DataPrestConta_conv
				End If
				Return _DataPrestConta_conv_W
			End Get
		End Property

		''' <summary>
		''' As with the other cached properties, PrazoProrrog_conv reads TearOff only while its
		''' field is Nothing.
		''' </summary>
		Public ReadOnly Property PrazoProrrog_conv() As WhereParameter 
			Get
				If _PrazoProrrog_conv_W Is Nothing Then
					_PrazoProrrog_conv_W = TearOff.PrazoProrrog_conv
				End If
				Return _PrazoProrrog_conv_W
			End Get
		End Property

		Public ReadOnly Property NumCm_conv() As WhereParameter 
			Get
				If _NumCm_conv_W Is Nothing Then
					_NumCm_conv_W = TearOff.NumCm_conv
				End If
				Return _NumCm_conv_W
			End Get
		End Property

		Public ReadOnly Property NumContrOrgao_conv() As WhereParameter 
			Get
				If _NumContrOrgao_conv_W Is Nothing Then
					_NumContrOrgao_conv_W = TearOff.NumContrOrgao_conv
				End If
				Return _NumContrOrgao_conv_W
			End Get
		End Property

		''' <summary>
		''' CodPesProp_Conv keeps the capital C in the property, the field and the TearOff member
		''' alike, so all three must be spelled the same way.
		''' </summary>
		Public ReadOnly Property CodPesProp_Conv() As WhereParameter 
			Get
				If _CodPesProp_Conv_W Is Nothing Then
					_CodPesProp_Conv_W = TearOff.CodPesProp_Conv
				End If
				Return _CodPesProp_Conv_W
			End Get
		End Property

		''' <summary>
		''' StatusPrestConta_conv uses the same lazy fill: it registers once and then returns the
		''' cached object.
		''' </summary>
		Public ReadOnly Property StatusPrestConta_conv() As WhereParameter 
			Get
				If _StatusPrestConta_conv_W Is Nothing Then
					_StatusPrestConta_conv_W = TearOff.StatusPrestConta_conv
				End If
				Return _StatusPrestConta_conv_W
			End Get
		End Property

		Public ReadOnly Property AdmCarteira_conv() As WhereParameter 
			Get
				If _AdmCarteira_conv_W Is Nothing Then
					_AdmCarteira_conv_W = TearOff.AdmCarteira_conv
				End If
				Return _AdmCarteira_conv_W
			End Get
		End Property

		Public ReadOnly Property OcultarCustasAdm_conv() As WhereParameter 
			Get
				If _OcultarCustasAdm_conv_W Is Nothing Then
					_OcultarCustasAdm_conv_W = TearOff.OcultarCustasAdm_conv
				End If
				Return _OcultarCustasAdm_conv_W
			End Get
		End Property

		Public ReadOnly Property UtilizarCodServicoFiscal_conv() As WhereParameter 
			Get
				If _UtilizarCodServicoFiscal_conv_W Is Nothing Then
					_UtilizarCodServicoFiscal_conv_W = TearOff.UtilizarCodServicoFiscal_conv
				End If
				Return _UtilizarCodServicoFiscal_conv_W
			End Get
		End Property

		''' <summary>
		''' MunicipioPorAcomp_conv is the last cached where property. Its field is cleared in
		''' WhereClauseReset like all the others.
		''' </summary>
		Public ReadOnly Property MunicipioPorAcomp_conv() As WhereParameter 
			Get
				If _MunicipioPorAcomp_conv_W Is Nothing Then
					' The returned parameter is stored before it is returned, so the property and
					' the query's where list both refer to it from the first read on.
					_MunicipioPorAcomp_conv_W = TearOff.MunicipioPorAcomp_conv
				End If
				Return _MunicipioPorAcomp_conv_W
			End Get
		End Property

		''' <summary>
		''' Resets filtering for this entity. Every cached where parameter is dropped and the
		''' query's where parameters are flushed.
		''' </summary>
		Public Sub WhereClauseReset()

		' Each cache has to be cleared alongside the flush. A property whose field still held a
		' parameter would return it without going through TearOff, so it would not be registered
		' with the query again.
		_Empresa_conv_W = Nothing
		' The list holds one line for each of the 35 columns the tear-off builds. A new column
		' needs its field cleared here too, or its cached parameter would outlive a reset.
		_Obra_conv_W = Nothing
		_NumContrato_conv_W = Nothing
		_NumHist_conv_W = Nothing
		_UsrCad_conv_W = Nothing
		_CodCli_conv_W = Nothing
		_DataCad_conv_W = Nothing
		_DataInicio_conv_W = Nothing
		_DataFim_conv_W = Nothing
		_CodTipoCon_conv_W = Nothing
		_CodTipoEst_conv_W = Nothing
		_Anexos_conv_W = Nothing
		_Status_conv_W = Nothing
		_Objeto_conv_W = Nothing
		' Clearing Obs_conv here means the next read of the clause's Obs_conv property goes
		' through TearOff.Obs_conv again.
		_Obs_conv_W = Nothing
		_EnderEntrega_conv_W = Nothing
		_SetorEntrega_conv_W = Nothing
		_CidadeEntrega_conv_W = Nothing
		_UfEntrega_conv_W = Nothing
		_CepEntrega_conv_W = Nothing
		_ReferEntrega_conv_W = Nothing
		_Situacao_conv_W = Nothing
		_DataAssinatura_conv_W = Nothing
		_DataVencimento_conv_W = Nothing
		_DataIniObra_conv_W = Nothing
		_DataPrestConta_conv_W = Nothing
		_PrazoProrrog_conv_W = Nothing
		_NumCm_conv_W = Nothing
		_NumContrOrgao_conv_W = Nothing
		' The field name keeps the capital C of CodPesProp_Conv.
		_CodPesProp_Conv_W = Nothing
		_StatusPrestConta_conv_W = Nothing
		_AdmCarteira_conv_W = Nothing
		_OcultarCustasAdm_conv_W = Nothing
		_UtilizarCodServicoFiscal_conv_W = Nothing
		' This is the last cache field. All 35 are Nothing once this line runs, before the flush
		' below.
		_MunicipioPorAcomp_conv_W = Nothing
			' The flush runs after every cache field is set to Nothing. The next read of any
			' property then rebuilds and re-registers its parameter, which keeps the caches and
			' the query's where list in step.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class	


	<System.Runtime.InteropServices.ComVisible(false)>
	Partial Public Class AggregateClause

		''' <summary>
		''' Binds the clause to one entity. The tear-off and the cached parameters all work against
		''' it.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The entity is stored as given and is not checked for Nothing here. Each aggregate
			' parameter the tear-off builds is tied to this one entity.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off is created on first use and kept for the life of this clause. Every
		''' aggregate property therefore shares one tear-off bound to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The first aggregate property read on a new clause reaches this check through its
				' own empty cache. That read creates the tear-off, and every later read reuses it.
				If _tearOff Is Nothing Then
					' Me is passed so the tear-off is bound to this clause and through it to this
					' clause's entity.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				' Every call returns the same tear-off instance once it exists. No code here
				' resets _tearOff.
				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Empresa_conv() As AggregateParameter 
			Get
				' This uses the same caching as the where clause. The first read takes the
				' parameter from TearOff and stores it, and later reads return the stored object
				' without calling TearOff again.
				If _Empresa_conv_W Is Nothing Then
					' The read goes through the lazy TearOff property, so on a new clause this
					' line may also create the tear-off before it gets the parameter.
					_Empresa_conv_W = TearOff.Empresa_conv
				End If
				Return _Empresa_conv_W
			End Get
		End Property

		''' <summary>
		''' The cached parameter is filled once from TearOff.Obra_conv and returned unchanged on
		''' every later read.
		''' </summary>
		Public ReadOnly Property Obra_conv() As AggregateParameter 
			Get
				If _Obra_conv_W Is Nothing Then
					_Obra_conv_W = TearOff.Obra_conv
				End If
				Return _Obra_conv_W
			End Get
		End Property

		''' <summary>
		''' Same lazy fill as Empresa_conv, for NumContrato_conv.
		''' </summary>
		Public ReadOnly Property NumContrato_conv() As AggregateParameter 
			Get
				If _NumContrato_conv_W Is Nothing Then
					_NumContrato_conv_W = TearOff.NumContrato_conv
				End If
				Return _NumContrato_conv_W
			End Get
		End Property

		''' <summary>
		''' The first read of NumHist_conv calls TearOff. Later reads return the stored object.
		''' </summary>
		Public ReadOnly Property NumHist_conv() As AggregateParameter 
			Get
				If _NumHist_conv_W Is Nothing Then
					_NumHist_conv_W = TearOff.NumHist_conv
				End If
				Return _NumHist_conv_W
			End Get
		End Property

		''' <summary>
		''' UsrCad_conv follows the same pattern. Only the cache field and the TearOff member
		''' differ.
		''' </summary>
		Public ReadOnly Property UsrCad_conv() As AggregateParameter 
			Get
				If _UsrCad_conv_W Is Nothing Then
					_UsrCad_conv_W = TearOff.UsrCad_conv
				End If
				Return _UsrCad_conv_W
			End Get
		End Property

		''' <summary>
		''' There is one cache field per column. Nothing means that column's property has not been
		''' read since the clause was built.
		''' </summary>
		Private _Empresa_conv_W As AggregateParameter = Nothing
		''' <summary>
		''' Each field below starts as Nothing. It is filled on the first read of its column's
		''' property.
		''' </summary>
		Private _Obra_conv_W As AggregateParameter = Nothing
		Private _NumContrato_conv_W As AggregateParameter = Nothing
		Private _NumHist_conv_W As AggregateParameter = Nothing
		Private _UsrCad_conv_W As AggregateParameter = Nothing
		Private _CodCli_conv_W As AggregateParameter = Nothing
		Private _DataCad_conv_W As AggregateParameter = Nothing
		Private _DataInicio_conv_W As AggregateParameter = Nothing
		Private _DataFim_conv_W As AggregateParameter = Nothing
		Private _CodTipoCon_conv_W As AggregateParameter = Nothing
		Private _CodTipoEst_conv_W As AggregateParameter = Nothing
		Private _Anexos_conv_W As AggregateParameter = Nothing
		Private _Status_conv_W As AggregateParameter = Nothing
		Private _Objeto_conv_W As AggregateParameter = Nothing
		Private _Obs_conv_W As AggregateParameter = Nothing
		Private _EnderEntrega_conv_W As AggregateParameter = Nothing
		Private _SetorEntrega_conv_W As AggregateParameter = Nothing
		Private _CidadeEntrega_conv_W As AggregateParameter = Nothing
		Private _UfEntrega_conv_W As AggregateParameter = Nothing
		Private _CepEntrega_conv_W As AggregateParameter = Nothing
		Private _ReferEntrega_conv_W As AggregateParameter = Nothing
		Private _Situacao_conv_W As AggregateParameter = Nothing
		Private _DataAssinatura_conv_W As AggregateParameter = Nothing
		Private _DataVencimento_conv_W As AggregateParameter = Nothing
		Private _DataIniObra_conv_W As AggregateParameter = Nothing
		Private _DataPrestConta_conv_W As AggregateParameter = Nothing
		Private _PrazoProrrog_conv_W As AggregateParameter = Nothing
		Private _NumCm_conv_W As AggregateParameter = Nothing
		Private _NumContrOrgao_conv_W As AggregateParameter = Nothing
		''' <summary>
		''' Like its where-clause counterpart, this field keeps the capital C of CodPesProp_Conv.
		''' </summary>
		Private _CodPesProp_Conv_W As AggregateParameter = Nothing
		Private _StatusPrestConta_conv_W As AggregateParameter = Nothing
		Private _AdmCarteira_conv_W As AggregateParameter = Nothing
		Private _OcultarCustasAdm_conv_W As AggregateParameter = Nothing
		Private _UtilizarCodServicoFiscal_conv_W As AggregateParameter = Nothing
		''' <summary>
		''' This is the last of the 35 aggregate cache fields, one for each column named in the
		''' reset list of the where clause.
		''' </summary>
		Private _MunicipioPorAcomp_conv_W As AggregateParameter = Nothing

		''' <summary>
		''' This is the entity the aggregate parameters belong to. It is set once, in the
		''' constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class	


#End Region	

End Class
