' Builds aggregate query parameters for the _MapaProjeto entity, one per column, and keeps them in
' step with the entity's query. Inside AggregateClause, the TearOffAggregateParameter class
' creates a new AggregateParameter for a named column each time one of its properties is read, and
' adds it to the query it reaches through its stored clause. The clause's own properties sit in
' front of that tear-off. Each one checks a backing field, calls the tear-off only when the field
' is Nothing, and returns the cached instance afterwards. AggregateClauseReset ends the cycle by
' clearing those fields and flushing the query's aggregate parameters. The expected order is to
' read and configure parameters, then reset before building the next set.
#Region " Imports "

Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _MapaProjeto
    Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each property of this tear-off builds a new AggregateParameter and registers it with
            ''' the owning entity's query on every read, so one read adds one parameter. The getters
            ''' reach the query through the stored clause, so the clause passed here must not be
            ''' Nothing.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' The reference is stored as given with no check, so a Nothing clause is accepted
                ' here. It only fails, with a NullReferenceException, at the first property read
                ' that goes through _clause._entity.
                Me._clause = clause
            End Sub
        
	
		''' <summary>
		''' Every getter below follows the same pattern: the string passed is the property's own
		''' name, and the value comes from the Parameters member of that name. Keep the three in
		''' step when adding or renaming a column.
		''' </summary>
		Public ReadOnly Property Num_mpprj() As AggregateParameter
			Get
				' A new instance is created on every read, so two reads never return the same
				' object. Settings made on one returned parameter do not carry over to the
				' parameter that a later read produces.
				Dim where As AggregateParameter = New AggregateParameter("Num_mpprj", Parameters.Num_mpprj)
				' Registration is a side effect of the getter itself. Reading this property twice
				' adds two parameters to the query. Even a read made only to inspect the value,
				' such as a debugger watch, adds one.
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The same instance that was just registered is returned, so the caller can set it
				' up further.
				Return where
			End Get
		End Property

		''' <summary>
		''' Code that wants one parameter per column per query should use the caching clause
		''' properties further down, which call these getters. Reading the tear-off directly skips
		''' that cache.
		''' </summary>
		Public ReadOnly Property Empresa_mpprj() As AggregateParameter
			Get
				' The first constructor argument is a plain string, so the compiler does not check
				' it against the Parameters member passed second. A typo here gives a parameter
				' whose name and source disagree.
				Dim where As AggregateParameter = New AggregateParameter("Empresa_mpprj", Parameters.Empresa_mpprj)
				' The entity is reached through _clause at the moment of the read rather than
				' captured earlier. The parameter is therefore added to whatever query object the
				' entity's Query member returns at that time.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Each getter is independent of the others. Reading one column registers only that column,
		''' and AddAggregateParameter receives parameters in the same order as the reads that
		''' produced them.
		''' </summary>
		Public ReadOnly Property Descr_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Descr_mpprj", Parameters.Descr_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Repeated reads multiply registrations. For example, three reads of this property in one
		''' expression or loop hand the query three separate parameters for the same column, each an
		''' independent object.
		''' </summary>
		Public ReadOnly Property DataCad_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataCad_mpprj", Parameters.DataCad_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsrCad_mpprj", Parameters.UsrCad_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Anexos_mpprj", Parameters.Anexos_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CorrigirCustoOrcado_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CorrigirCustoOrcado_mpprj", Parameters.CorrigirCustoOrcado_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIdx_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodIdx_mpprj", Parameters.CodIdx_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RetroagirIdx_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("RetroagirIdx_mpprj", Parameters.RetroagirIdx_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This getter is what the cached PorcProvManutencao_mpprj clause property below calls on
		''' its first read after a reset. Reading TearOff.PorcProvManutencao_mpprj directly twice
		''' adds two parameters for this column, while two reads of the clause property add only
		''' one.
		''' </summary>
		Public ReadOnly Property PorcProvManutencao_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcProvManutencao_mpprj", Parameters.PorcProvManutencao_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcBaseIRPJ_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcBaseIRPJ_mpprj", Parameters.PorcBaseIRPJ_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcBaseCSLL_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcBaseCSLL_mpprj", Parameters.PorcBaseCSLL_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The caching property for this column reaches the name string and the Parameters member
		''' only through this getter. Changing the column's name or source therefore means editing
		''' the tear-off, not the caching property.
		''' </summary>
		Public ReadOnly Property PorcAliqIRPJ_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcAliqIRPJ_mpprj", Parameters.PorcAliqIRPJ_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcAliqCSLL_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcAliqCSLL_mpprj", Parameters.PorcAliqCSLL_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcAliqPIS_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcAliqPIS_mpprj", Parameters.PorcAliqPIS_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcAliqCOFINS_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcAliqCOFINS_mpprj", Parameters.PorcAliqCOFINS_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValLimiteAdicIRPJ_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValLimiteAdicIRPJ_mpprj", Parameters.ValLimiteAdicIRPJ_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcAliqAdicIRPJ_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcAliqAdicIRPJ_mpprj", Parameters.PorcAliqAdicIRPJ_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraFiscal_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ObraFiscal_mpprj", Parameters.ObraFiscal_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CalculoAVPpeloPOC_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CalculoAVPpeloPOC_mpprj", Parameters.CalculoAVPpeloPOC_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsarControleFinanceiro_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsarControleFinanceiro_mpprj", Parameters.UsarControleFinanceiro_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' No getter checks whether a parameter for its column is already in the query before
		''' calling AddAggregateParameter. Repeat reads are absorbed only where a caching clause
		''' property is used.
		''' </summary>
		Public ReadOnly Property TerrenoNaDataDeLancamento_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TerrenoNaDataDeLancamento_mpprj", Parameters.TerrenoNaDataDeLancamento_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoProvisaoMntCustoIncorrido_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoProvisaoMntCustoIncorrido_mpprj", Parameters.TipoProvisaoMntCustoIncorrido_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ProcessoNaoProvisionadoPelaDataPgto_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ProcessoNaoProvisionadoPelaDataPgto_mpprj", Parameters.ProcessoNaoProvisionadoPelaDataPgto_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Nothing in the getter depends on the particular column. Only the name string and the
		''' Parameters member differ from one getter to the next.
		''' </summary>
		Public ReadOnly Property DataDeposito_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataDeposito_mpprj", Parameters.DataDeposito_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TerrenoNoCalculoManutencao_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TerrenoNoCalculoManutencao_mpprj", Parameters.TerrenoNoCalculoManutencao_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ConsiderarCapDescAcres_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ConsiderarCapDescAcres_mpprj", Parameters.ConsiderarCapDescAcres_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ConsiderarPermutaBaseImposto_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ConsiderarPermutaBaseImposto_mpprj", Parameters.ConsiderarPermutaBaseImposto_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UtilizarConfigRETVenda_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UtilizarConfigRETVenda_mpprj", Parameters.UtilizarConfigRETVenda_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumRet_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumRet_mpprj", Parameters.NumRet_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaoConsiderarUnidadeFracaoIdealZerada_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NaoConsiderarUnidadeFracaoIdealZerada_mpprj", Parameters.NaoConsiderarUnidadeFracaoIdealZerada_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Construction happens before registration. If building the parameter throws, the
		''' AddAggregateParameter line is never reached and nothing is added to the query for that
		''' read.
		''' </summary>
		Public ReadOnly Property AvpAteHabite_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AvpAteHabite_mpprj", Parameters.AvpAteHabite_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AvpTipoDesc_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AvpTipoDesc_mpprj", Parameters.AvpTipoDesc_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValAvpTaxaDesc_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValAvpTaxaDesc_mpprj", Parameters.ValAvpTaxaDesc_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ConsiderarConfigReceitaApuracao_mpprj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ConsiderarConfigReceitaApuracao_mpprj", Parameters.ConsiderarConfigReceitaApuracao_mpprj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				' This column is the last one in the tear-off. A column added after it needs a
				' caching property on the clause and a matching clear in AggregateClauseReset if
				' it should follow the once-per-reset rule.
				Return where
			End Get
		End Property


			''' <summary>
			''' Set once in the constructor. It is the only path from the tear-off to the entity
			''' whose query receives the parameters.
			''' </summary>
			Private _clause as AggregateClause
        End Class
#End Region	

		''' <summary>
		''' The first read takes the parameter from TearOff and stores it. Later reads return the
		''' stored instance until AggregateClauseReset clears it. If the tear-off getter registers a
		''' parameter on every read, as the ones above do, this caching keeps each column registered
		''' once per query, however often it is referenced.
		''' </summary>
		Public ReadOnly Property PorcProvManutencao_mpprj() As AggregateParameter 
			Get
				' Nothing here means "not yet built since the last reset"; it is not a valid
				' cached value.
				If _PorcProvManutencao_mpprj_W Is Nothing Then
					' Only this branch reaches the tear-off. Any registration it performs happens
					' here, at most once per reset.
					_PorcProvManutencao_mpprj_W = TearOff.PorcProvManutencao_mpprj
				End If
				' Trace after a reset: the first read finds the field Nothing, calls the tear-off
				' (which registers one parameter) and stores the result. A second read skips the
				' If and returns that same object, so the query holds one parameter for this
				' column instead of two.
				Return _PorcProvManutencao_mpprj_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseIRPJ_mpprj() As AggregateParameter 
			Get
				' A built parameter is never replaced by a later read. Only AggregateClauseReset
				' sets the field back to Nothing, and that is the one way to get a fresh instance
				' for this column.
				If _PorcBaseIRPJ_mpprj_W Is Nothing Then
					_PorcBaseIRPJ_mpprj_W = TearOff.PorcBaseIRPJ_mpprj
				End If
				Return _PorcBaseIRPJ_mpprj_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCSLL_mpprj() As AggregateParameter 
			Get
				If _PorcBaseCSLL_mpprj_W Is Nothing Then
					_PorcBaseCSLL_mpprj_W = TearOff.PorcBaseCSLL_mpprj
				End If
				Return _PorcBaseCSLL_mpprj_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqIRPJ_mpprj() As AggregateParameter 
			Get
				If _PorcAliqIRPJ_mpprj_W Is Nothing Then
					_PorcAliqIRPJ_mpprj_W = TearOff.PorcAliqIRPJ_mpprj
				End If
				Return _PorcAliqIRPJ_mpprj_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqCSLL_mpprj() As AggregateParameter 
			Get
				If _PorcAliqCSLL_mpprj_W Is Nothing Then
					_PorcAliqCSLL_mpprj_W = TearOff.PorcAliqCSLL_mpprj
				End If
				Return _PorcAliqCSLL_mpprj_W
			End Get
		End Property

		''' <summary>
		''' If the tear-off call throws, the field is not assigned and stays Nothing. The next read
		''' then tries the tear-off again rather than returning a half-built value.
		''' </summary>
		Public ReadOnly Property PorcAliqPIS_mpprj() As AggregateParameter 
			Get
				If _PorcAliqPIS_mpprj_W Is Nothing Then
					_PorcAliqPIS_mpprj_W = TearOff.PorcAliqPIS_mpprj
				End If
				Return _PorcAliqPIS_mpprj_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqCOFINS_mpprj() As AggregateParameter 
			Get
				If _PorcAliqCOFINS_mpprj_W Is Nothing Then
					_PorcAliqCOFINS_mpprj_W = TearOff.PorcAliqCOFINS_mpprj
				End If
				Return _PorcAliqCOFINS_mpprj_W
			End Get
		End Property

		Public ReadOnly Property ValLimiteAdicIRPJ_mpprj() As AggregateParameter 
			Get
				If _ValLimiteAdicIRPJ_mpprj_W Is Nothing Then
					_ValLimiteAdicIRPJ_mpprj_W = TearOff.ValLimiteAdicIRPJ_mpprj
				End If
				Return _ValLimiteAdicIRPJ_mpprj_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqAdicIRPJ_mpprj() As AggregateParameter 
			Get
				If _PorcAliqAdicIRPJ_mpprj_W Is Nothing Then
					_PorcAliqAdicIRPJ_mpprj_W = TearOff.PorcAliqAdicIRPJ_mpprj
				End If
				Return _PorcAliqAdicIRPJ_mpprj_W
			End Get
		End Property

		''' <summary>
		''' The cached instance is the same object the tear-off registered with the query. Changes a
		''' caller makes on the returned parameter, after any number of reads, all land on that
		''' single registered parameter.
		''' </summary>
		Public ReadOnly Property ObraFiscal_mpprj() As AggregateParameter 
			Get
				If _ObraFiscal_mpprj_W Is Nothing Then
					_ObraFiscal_mpprj_W = TearOff.ObraFiscal_mpprj
				End If
				Return _ObraFiscal_mpprj_W
			End Get
		End Property

		Public ReadOnly Property CalculoAVPpeloPOC_mpprj() As AggregateParameter 
			Get
				If _CalculoAVPpeloPOC_mpprj_W Is Nothing Then
					_CalculoAVPpeloPOC_mpprj_W = TearOff.CalculoAVPpeloPOC_mpprj
				End If
				Return _CalculoAVPpeloPOC_mpprj_W
			End Get
		End Property

		Public ReadOnly Property UsarControleFinanceiro_mpprj() As AggregateParameter 
			Get
				If _UsarControleFinanceiro_mpprj_W Is Nothing Then
					_UsarControleFinanceiro_mpprj_W = TearOff.UsarControleFinanceiro_mpprj
				End If
				Return _UsarControleFinanceiro_mpprj_W
			End Get
		End Property

		Public ReadOnly Property TerrenoNaDataDeLancamento_mpprj() As AggregateParameter 
			Get
				If _TerrenoNaDataDeLancamento_mpprj_W Is Nothing Then
					_TerrenoNaDataDeLancamento_mpprj_W = TearOff.TerrenoNaDataDeLancamento_mpprj
				End If
				Return _TerrenoNaDataDeLancamento_mpprj_W
			End Get
		End Property

		''' <summary>
		''' A cached instance survives any number of reads but not a reset. A caller that holds the
		''' returned reference across AggregateClauseReset keeps an object the clause no longer
		''' tracks.
		''' </summary>
		Public ReadOnly Property TipoProvisaoMntCustoIncorrido_mpprj() As AggregateParameter 
			Get
				If _TipoProvisaoMntCustoIncorrido_mpprj_W Is Nothing Then
					_TipoProvisaoMntCustoIncorrido_mpprj_W = TearOff.TipoProvisaoMntCustoIncorrido_mpprj
				End If
				Return _TipoProvisaoMntCustoIncorrido_mpprj_W
			End Get
		End Property

		Public ReadOnly Property ProcessoNaoProvisionadoPelaDataPgto_mpprj() As AggregateParameter 
			Get
				If _ProcessoNaoProvisionadoPelaDataPgto_mpprj_W Is Nothing Then
					_ProcessoNaoProvisionadoPelaDataPgto_mpprj_W = TearOff.ProcessoNaoProvisionadoPelaDataPgto_mpprj
				End If
				Return _ProcessoNaoProvisionadoPelaDataPgto_mpprj_W
			End Get
		End Property

		''' <summary>
		''' Reading this property right after AggregateClauseReset starts the cycle again. The field
		''' is Nothing, so the tear-off runs and adds a new parameter to the freshly flushed query.
		''' </summary>
		Public ReadOnly Property DataDeposito_mpprj() As AggregateParameter 
			Get
				If _DataDeposito_mpprj_W Is Nothing Then
					_DataDeposito_mpprj_W = TearOff.DataDeposito_mpprj
				End If
				Return _DataDeposito_mpprj_W
			End Get
		End Property

		Public ReadOnly Property TerrenoNoCalculoManutencao_mpprj() As AggregateParameter 
			Get
				If _TerrenoNoCalculoManutencao_mpprj_W Is Nothing Then
					_TerrenoNoCalculoManutencao_mpprj_W = TearOff.TerrenoNoCalculoManutencao_mpprj
				End If
				Return _TerrenoNoCalculoManutencao_mpprj_W
			End Get
		End Property

		Public ReadOnly Property ConsiderarCapDescAcres_mpprj() As AggregateParameter 
			Get
				If _ConsiderarCapDescAcres_mpprj_W Is Nothing Then
					_ConsiderarCapDescAcres_mpprj_W = TearOff.ConsiderarCapDescAcres_mpprj
				End If
				Return _ConsiderarCapDescAcres_mpprj_W
			End Get
		End Property

		Public ReadOnly Property ConsiderarPermutaBaseImposto_mpprj() As AggregateParameter 
			Get
				If _ConsiderarPermutaBaseImposto_mpprj_W Is Nothing Then
					_ConsiderarPermutaBaseImposto_mpprj_W = TearOff.ConsiderarPermutaBaseImposto_mpprj
				End If
				Return _ConsiderarPermutaBaseImposto_mpprj_W
			End Get
		End Property

		Public ReadOnly Property UtilizarConfigRETVenda_mpprj() As AggregateParameter 
			Get
				If _UtilizarConfigRETVenda_mpprj_W Is Nothing Then
					_UtilizarConfigRETVenda_mpprj_W = TearOff.UtilizarConfigRETVenda_mpprj
				End If
				Return _UtilizarConfigRETVenda_mpprj_W
			End Get
		End Property

		Public ReadOnly Property NumRet_mpprj() As AggregateParameter 
			Get
				If _NumRet_mpprj_W Is Nothing Then
					_NumRet_mpprj_W = TearOff.NumRet_mpprj
				End If
				Return _NumRet_mpprj_W
			End Get
		End Property

		Public ReadOnly Property NaoConsiderarUnidadeFracaoIdealZerada_mpprj() As AggregateParameter 
			Get
				If _NaoConsiderarUnidadeFracaoIdealZerada_mpprj_W Is Nothing Then
					_NaoConsiderarUnidadeFracaoIdealZerada_mpprj_W = TearOff.NaoConsiderarUnidadeFracaoIdealZerada_mpprj
				End If
				Return _NaoConsiderarUnidadeFracaoIdealZerada_mpprj_W
			End Get
		End Property

		Public ReadOnly Property AvpAteHabite_mpprj() As AggregateParameter 
			Get
				If _AvpAteHabite_mpprj_W Is Nothing Then
					_AvpAteHabite_mpprj_W = TearOff.AvpAteHabite_mpprj
				End If
				Return _AvpAteHabite_mpprj_W
			End Get
		End Property

		Public ReadOnly Property AvpTipoDesc_mpprj() As AggregateParameter 
			Get
				If _AvpTipoDesc_mpprj_W Is Nothing Then
					_AvpTipoDesc_mpprj_W = TearOff.AvpTipoDesc_mpprj
				End If
				Return _AvpTipoDesc_mpprj_W
			End Get
		End Property

		Public ReadOnly Property ValAvpTaxaDesc_mpprj() As AggregateParameter 
			Get
				If _ValAvpTaxaDesc_mpprj_W Is Nothing Then
					_ValAvpTaxaDesc_mpprj_W = TearOff.ValAvpTaxaDesc_mpprj
				End If
				Return _ValAvpTaxaDesc_mpprj_W
			End Get
		End Property

		Public ReadOnly Property ConsiderarConfigReceitaApuracao_mpprj() As AggregateParameter 
			Get
				If _ConsiderarConfigReceitaApuracao_mpprj_W Is Nothing Then
					_ConsiderarConfigReceitaApuracao_mpprj_W = TearOff.ConsiderarConfigReceitaApuracao_mpprj
				End If
				Return _ConsiderarConfigReceitaApuracao_mpprj_W
			End Get
		End Property

		''' <summary>
		''' Same caching rule as the properties above. The backing field is cleared in
		''' AggregateClauseReset, and a new column added here needs a matching line there.
		''' </summary>
		Public ReadOnly Property TipoReconhecimentoReceita_mpprj() As AggregateParameter 
			Get
				' If the tear-off ever returned Nothing, the field would stay Nothing, and every
				' read would call the tear-off again and register again. The cache only holds once
				' a non-Nothing value has been stored.
				If _TipoReconhecimentoReceita_mpprj_W Is Nothing Then
					_TipoReconhecimentoReceita_mpprj_W = TearOff.TipoReconhecimentoReceita_mpprj
				End If
				Return _TipoReconhecimentoReceita_mpprj_W
			End Get
		End Property

		Public ReadOnly Property TipoRegraCurtoLongoPrazo_mpprj() As AggregateParameter 
			Get
				If _TipoRegraCurtoLongoPrazo_mpprj_W Is Nothing Then
					_TipoRegraCurtoLongoPrazo_mpprj_W = TearOff.TipoRegraCurtoLongoPrazo_mpprj
				End If
				Return _TipoRegraCurtoLongoPrazo_mpprj_W
			End Get
		End Property

		''' <summary>
		''' Each caching property reads and writes only its own field. Reading one column never
		''' builds, clears or replaces the parameter of another column.
		''' </summary>
		Public ReadOnly Property UsaObraFiscalProcessoPgto_mpprj() As AggregateParameter 
			Get
				If _UsaObraFiscalProcessoPgto_mpprj_W Is Nothing Then
					_UsaObraFiscalProcessoPgto_mpprj_W = TearOff.UsaObraFiscalProcessoPgto_mpprj
				End If
				Return _UsaObraFiscalProcessoPgto_mpprj_W
			End Get
		End Property

		Public ReadOnly Property ManterVendaDistratada_mpprj() As AggregateParameter 
			Get
				If _ManterVendaDistratada_mpprj_W Is Nothing Then
					_ManterVendaDistratada_mpprj_W = TearOff.ManterVendaDistratada_mpprj
				End If
				Return _ManterVendaDistratada_mpprj_W
			End Get
		End Property

		Public ReadOnly Property ConsiderarCurvaDeObra_mpprj() As AggregateParameter 
			Get
				If _ConsiderarCurvaDeObra_mpprj_W Is Nothing Then
					_ConsiderarCurvaDeObra_mpprj_W = TearOff.ConsiderarCurvaDeObra_mpprj
				End If
				Return _ConsiderarCurvaDeObra_mpprj_W
			End Get
		End Property

		Public ReadOnly Property AjustarOrcamentoPOC_mpprj() As AggregateParameter 
			Get
				If _AjustarOrcamentoPOC_mpprj_W Is Nothing Then
					_AjustarOrcamentoPOC_mpprj_W = TearOff.AjustarOrcamentoPOC_mpprj
				End If
				Return _AjustarOrcamentoPOC_mpprj_W
			End Get
		End Property

		Public ReadOnly Property DescrAjusteOrcamentoPOC_mpprj() As AggregateParameter 
			Get
				If _DescrAjusteOrcamentoPOC_mpprj_W Is Nothing Then
					_DescrAjusteOrcamentoPOC_mpprj_W = TearOff.DescrAjusteOrcamentoPOC_mpprj
				End If
				Return _DescrAjusteOrcamentoPOC_mpprj_W
			End Get
		End Property

		Public ReadOnly Property ValLimiteMajoracao_mpprj() As AggregateParameter 
			Get
				If _ValLimiteMajoracao_mpprj_W Is Nothing Then
					_ValLimiteMajoracao_mpprj_W = TearOff.ValLimiteMajoracao_mpprj
				End If
				Return _ValLimiteMajoracao_mpprj_W
			End Get
		End Property

		''' <summary>
		''' This is the last caching property. Its field, _PorcMajoracao_mpprj_W, is the last one
		''' cleared in AggregateClauseReset, and the fields cleared there follow the same order as
		''' these properties.
		''' </summary>
		Public ReadOnly Property PorcMajoracao_mpprj() As AggregateParameter 
			Get
				If _PorcMajoracao_mpprj_W Is Nothing Then
					_PorcMajoracao_mpprj_W = TearOff.PorcMajoracao_mpprj
				End If
				Return _PorcMajoracao_mpprj_W
			End Get
		End Property

		''' <summary>
		''' Prepares the clause for a new query. It clears every cached parameter and then removes
		''' all aggregate parameters from the entity's query, leaving both sides empty together.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Every backing field used by the caching properties must be cleared here. A field left
		' out would keep returning a parameter after the flush below has removed it from the
		' query, so later settings on it would no longer reach that query.
		_Num_mpprj_W = Nothing
		' Setting a field to Nothing only drops this clause's reference. A caller still holding
		' the old parameter keeps that object, but the next read of this column builds and
		' registers a new one.
		_Empresa_mpprj_W = Nothing
		_Descr_mpprj_W = Nothing
		_DataCad_mpprj_W = Nothing
		_UsrCad_mpprj_W = Nothing
		_Anexos_mpprj_W = Nothing
		_CorrigirCustoOrcado_mpprj_W = Nothing
		_CodIdx_mpprj_W = Nothing
		_RetroagirIdx_mpprj_W = Nothing
		' The fields from _PorcProvManutencao_mpprj_W through _PorcMajoracao_mpprj_W match the
		' caching properties above one to one and in the same order. The next read of each of
		' those properties therefore goes back to the tear-off.
		_PorcProvManutencao_mpprj_W = Nothing
		_PorcBaseIRPJ_mpprj_W = Nothing
		_PorcBaseCSLL_mpprj_W = Nothing
		_PorcAliqIRPJ_mpprj_W = Nothing
		_PorcAliqCSLL_mpprj_W = Nothing
		_PorcAliqPIS_mpprj_W = Nothing
		_PorcAliqCOFINS_mpprj_W = Nothing
		_ValLimiteAdicIRPJ_mpprj_W = Nothing
		_PorcAliqAdicIRPJ_mpprj_W = Nothing
		_ObraFiscal_mpprj_W = Nothing
		_CalculoAVPpeloPOC_mpprj_W = Nothing
		_UsarControleFinanceiro_mpprj_W = Nothing
		_TerrenoNaDataDeLancamento_mpprj_W = Nothing
		_TipoProvisaoMntCustoIncorrido_mpprj_W = Nothing
		_ProcessoNaoProvisionadoPelaDataPgto_mpprj_W = Nothing
		_DataDeposito_mpprj_W = Nothing
		_TerrenoNoCalculoManutencao_mpprj_W = Nothing
		_ConsiderarCapDescAcres_mpprj_W = Nothing
		_ConsiderarPermutaBaseImposto_mpprj_W = Nothing
		_UtilizarConfigRETVenda_mpprj_W = Nothing
		_NumRet_mpprj_W = Nothing
		_NaoConsiderarUnidadeFracaoIdealZerada_mpprj_W = Nothing
		_AvpAteHabite_mpprj_W = Nothing
		_AvpTipoDesc_mpprj_W = Nothing
		_ValAvpTaxaDesc_mpprj_W = Nothing
		_ConsiderarConfigReceitaApuracao_mpprj_W = Nothing
		_TipoReconhecimentoReceita_mpprj_W = Nothing
		_TipoRegraCurtoLongoPrazo_mpprj_W = Nothing
		_UsaObraFiscalProcessoPgto_mpprj_W = Nothing
		_ManterVendaDistratada_mpprj_W = Nothing
		_ConsiderarCurvaDeObra_mpprj_W = Nothing
		_AjustarOrcamentoPOC_mpprj_W = Nothing
		_DescrAjusteOrcamentoPOC_mpprj_W = Nothing
		_ValLimiteMajoracao_mpprj_W = Nothing
		' Once this last field is cleared, every caching property above is back in its first-read
		' state. Each one will call the tear-off again and register a new parameter after the
		' flush.
		_PorcMajoracao_mpprj_W = Nothing
			' This runs after the caches are cleared, so nothing cached still points at a flushed
			' parameter. Clearing the caches without this flush would let the next reads register
			' new parameters next to the old ones. Flushing without clearing would leave the
			' cached ones detached from the query.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
    End Class

#End Region	

End Class
