' Builds filter and aggregate parameters for the fiscal-company entity's query, one per column, on
' top of the SqlClientEntity data layer. The nested TearOffWhereParameter creates a WhereParameter
' for a column. Reading one of its properties also registers that parameter with the owning
' entity's Query. The WhereClause properties wrap those reads in per-column caches, so each column
' is registered once until WhereClauseReset clears every cache and flushes the query's where
' parameters, keeping caches and query in step. AggregateClause follows the same lazy pattern,
' caching AggregateParameter objects taken from a lazily created TearOffAggregateParameter bound
' to the clause.
Imports Talledex.UAU.DAL
Imports System
Imports System.Data.SqlClient

Partial Public MustInherit Class _EmpFiscal
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Hidden from COM. Produces uncached where parameters: every property read creates a new
		''' WhereParameter and appends it to the entity's query. The caching properties on
		''' WhereClause are therefore the usual way in; reading a property here directly adds
		''' another condition each time.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			''' <summary>
			''' Holds the owning clause so each property can reach the clause's _entity, whose Query
			''' collects the parameters and whose QuerySource is passed along with each one.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Reading this property has a side effect. The Get builds a parameter for the
			''' Empresa_efisc column, using the Equal operand and the definition held in Parameters,
			''' registers it, and returns it so the caller can fill it in. Two reads yield two
			''' distinct registered parameters.
			''' </summary>
			Public ReadOnly Property Empresa_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Empresa_efisc", Parameters.Empresa_efisc, WhereParameter.Operand.Equal)
					' Registration happens before the return, so the parameter is already handed
					' to the query even if the caller discards the returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Pairs the column-name literal with its Parameters entry of the same name. When
			''' adding a column, copy this pattern and change both together.
			''' </summary>
			Public ReadOnly Property RegTributario_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RegTributario_efisc", Parameters.RegTributario_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdentificadorSCP_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IdentificadorSCP_efisc", Parameters.IdentificadorSCP_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each property repeats the same three steps with only the column name varying:
			''' construct with Equal, register against QuerySource, return.
			''' </summary>
			Public ReadOnly Property TipoEscrituracao_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoEscrituracao_efisc", Parameters.TipoEscrituracao_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BuscaReceitaSPED_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BuscaReceitaSPED_efisc", Parameters.BuscaReceitaSPED_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReceitaValFuturoSPED_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ReceitaValFuturoSPED_efisc", Parameters.ReceitaValFuturoSPED_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoArb_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoArb_efisc", Parameters.CodigoArb_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoCMC_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoCMC_efisc", Parameters.CodigoCMC_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumApiEntrada_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumApiEntrada_efisc", Parameters.NumApiEntrada_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumApiSaida_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumApiSaida_efisc", Parameters.NumApiSaida_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern. The comparison is fixed to Equal at construction; nothing in this
			''' class chooses another operand.
			''' </summary>
			Public ReadOnly Property PorcCreditoSimplesNacional_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCreditoSimplesNacional_efisc", Parameters.PorcCreditoSimplesNacional_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndObrigatoriedadeECD_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IndObrigatoriedadeECD_efisc", Parameters.IndObrigatoriedadeECD_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarEFDReinf_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EnviarEFDReinf_efisc", Parameters.EnviarEFDReinf_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern. A new parameter object is built per read, so two reads never share
			''' state through this tear-off.
			''' </summary>
			Public ReadOnly Property DataInicioValidadeReinf_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataInicioValidadeReinf_efisc", Parameters.DataInicioValidadeReinf_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAmbienteReinf_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoAmbienteReinf_efisc", Parameters.TipoAmbienteReinf_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContabilizaPagadora_efisc", Parameters.ContabilizaPagadora_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoContribuinteICMS_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoContribuinteICMS_efisc", Parameters.TipoContribuinteICMS_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumApiEntradaServ_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumApiEntradaServ_efisc", Parameters.NumApiEntradaServ_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumApiSaidaServ_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumApiSaidaServ_efisc", Parameters.NumApiSaidaServ_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SerieNFSaidaServ_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("SerieNFSaidaServ_efisc", Parameters.SerieNFSaidaServ_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CriarDocFiscalProcApuracao_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CriarDocFiscalProcApuracao_efisc", Parameters.CriarDocFiscalProcApuracao_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EspecieDocFiscalProcApuracao_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EspecieDocFiscalProcApuracao_efisc", Parameters.EspecieDocFiscalProcApuracao_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GerarGuiaTributoApuracao_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("GerarGuiaTributoApuracao_efisc", Parameters.GerarGuiaTributoApuracao_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParcelarPagamentoApuracao_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ParcelarPagamentoApuracao_efisc", Parameters.ParcelarPagamentoApuracao_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern. The literal must stay identical to the property and Parameters names,
			''' since nothing here checks that they agree.
			''' </summary>
			Public ReadOnly Property QtdeParcelasPgtoApuracao_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeParcelasPgtoApuracao_efisc", Parameters.QtdeParcelasPgtoApuracao_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorMinimoPgtoApuracao_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorMinimoPgtoApuracao_efisc", Parameters.ValorMinimoPgtoApuracao_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SerieNFEntradaServ_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("SerieNFEntradaServ_efisc", Parameters.SerieNFEntradaServ_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorMinimoPgtoRET_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorMinimoPgtoRET_efisc", Parameters.ValorMinimoPgtoRET_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CalculoICMSDesonerado_efisc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CalculoICMSDesonerado_efisc", Parameters.CalculoICMSDesonerado_efisc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Last tear-off column. Every property above ends with Return where, so
					' callers always receive the exact object that was registered.
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor and only read afterwards. Every property dereferences
			''' _clause._entity, so a clause built without an entity fails on the first read.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Lazily caches the tear-off result. The first read asks TearOff, which registers a new
		''' Equal parameter. Later reads return that same object. Example: reading this three times
		''' leaves one registered condition, not three, and all three reads share the object whose
		''' value the caller sets.
		''' </summary>
		Public ReadOnly Property TipoAmbienteReinf_efisc() As WhereParameter 
			Get
				' Nothing is the only trigger for a new registration. After WhereClauseReset nulls
				' this field, the next read registers a fresh parameter.
				If _TipoAmbienteReinf_efisc_W Is Nothing Then
					_TipoAmbienteReinf_efisc_W = TearOff.TipoAmbienteReinf_efisc
				End If
				Return _TipoAmbienteReinf_efisc_W
			End Get
		End Property

		''' <summary>
		''' Same caching as TipoAmbienteReinf_efisc: one registration per column between resets.
		''' </summary>
		Public ReadOnly Property ContabilizaPagadora_efisc() As WhereParameter 
			Get
				If _ContabilizaPagadora_efisc_W Is Nothing Then
					_ContabilizaPagadora_efisc_W = TearOff.ContabilizaPagadora_efisc
				End If
				Return _ContabilizaPagadora_efisc_W
			End Get
		End Property

		Public ReadOnly Property TipoContribuinteICMS_efisc() As WhereParameter 
			Get
				If _TipoContribuinteICMS_efisc_W Is Nothing Then
					_TipoContribuinteICMS_efisc_W = TearOff.TipoContribuinteICMS_efisc
				End If
				Return _TipoContribuinteICMS_efisc_W
			End Get
		End Property

		Public ReadOnly Property NumApiEntradaServ_efisc() As WhereParameter 
			Get
				If _NumApiEntradaServ_efisc_W Is Nothing Then
					_NumApiEntradaServ_efisc_W = TearOff.NumApiEntradaServ_efisc
				End If
				Return _NumApiEntradaServ_efisc_W
			End Get
		End Property

		Public ReadOnly Property NumApiSaidaServ_efisc() As WhereParameter 
			Get
				If _NumApiSaidaServ_efisc_W Is Nothing Then
					_NumApiSaidaServ_efisc_W = TearOff.NumApiSaidaServ_efisc
				End If
				Return _NumApiSaidaServ_efisc_W
			End Get
		End Property

		Public ReadOnly Property SerieNFSaidaServ_efisc() As WhereParameter 
			Get
				If _SerieNFSaidaServ_efisc_W Is Nothing Then
					_SerieNFSaidaServ_efisc_W = TearOff.SerieNFSaidaServ_efisc
				End If
				Return _SerieNFSaidaServ_efisc_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern. Its backing field is among those WhereClauseReset clears.
		''' </summary>
		Public ReadOnly Property CriarDocFiscalProcApuracao_efisc() As WhereParameter 
			Get
				If _CriarDocFiscalProcApuracao_efisc_W Is Nothing Then
					_CriarDocFiscalProcApuracao_efisc_W = TearOff.CriarDocFiscalProcApuracao_efisc
				End If
				Return _CriarDocFiscalProcApuracao_efisc_W
			End Get
		End Property

		Public ReadOnly Property EspecieDocFiscalProcApuracao_efisc() As WhereParameter 
			Get
				If _EspecieDocFiscalProcApuracao_efisc_W Is Nothing Then
					_EspecieDocFiscalProcApuracao_efisc_W = TearOff.EspecieDocFiscalProcApuracao_efisc
				End If
				Return _EspecieDocFiscalProcApuracao_efisc_W
			End Get
		End Property

		Public ReadOnly Property GerarGuiaTributoApuracao_efisc() As WhereParameter 
			Get
				If _GerarGuiaTributoApuracao_efisc_W Is Nothing Then
					_GerarGuiaTributoApuracao_efisc_W = TearOff.GerarGuiaTributoApuracao_efisc
				End If
				Return _GerarGuiaTributoApuracao_efisc_W
			End Get
		End Property

		Public ReadOnly Property ParcelarPagamentoApuracao_efisc() As WhereParameter 
			Get
				If _ParcelarPagamentoApuracao_efisc_W Is Nothing Then
					_ParcelarPagamentoApuracao_efisc_W = TearOff.ParcelarPagamentoApuracao_efisc
				End If
				Return _ParcelarPagamentoApuracao_efisc_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern. Reading it only to inspect the parameter still registers a
		''' condition on first access.
		''' </summary>
		Public ReadOnly Property QtdeParcelasPgtoApuracao_efisc() As WhereParameter 
			Get
				If _QtdeParcelasPgtoApuracao_efisc_W Is Nothing Then
					_QtdeParcelasPgtoApuracao_efisc_W = TearOff.QtdeParcelasPgtoApuracao_efisc
				End If
				Return _QtdeParcelasPgtoApuracao_efisc_W
			End Get
		End Property

		Public ReadOnly Property ValorMinimoPgtoApuracao_efisc() As WhereParameter 
			Get
				If _ValorMinimoPgtoApuracao_efisc_W Is Nothing Then
					_ValorMinimoPgtoApuracao_efisc_W = TearOff.ValorMinimoPgtoApuracao_efisc
				End If
				Return _ValorMinimoPgtoApuracao_efisc_W
			End Get
		End Property

		Public ReadOnly Property SerieNFEntradaServ_efisc() As WhereParameter 
			Get
				If _SerieNFEntradaServ_efisc_W Is Nothing Then
					_SerieNFEntradaServ_efisc_W = TearOff.SerieNFEntradaServ_efisc
				End If
				Return _SerieNFEntradaServ_efisc_W
			End Get
		End Property

		Public ReadOnly Property ValorMinimoPgtoRET_efisc() As WhereParameter 
			Get
				If _ValorMinimoPgtoRET_efisc_W Is Nothing Then
					_ValorMinimoPgtoRET_efisc_W = TearOff.ValorMinimoPgtoRET_efisc
				End If
				Return _ValorMinimoPgtoRET_efisc_W
			End Get
		End Property

		''' <summary>
		''' Last cached where property. Each cache field used by these properties must also be
		''' cleared in WhereClauseReset, or a reset would leave it returning a parameter the query
		''' no longer holds.
		''' </summary>
		Public ReadOnly Property CalculoICMSDesonerado_efisc() As WhereParameter 
			Get
				If _CalculoICMSDesonerado_efisc_W Is Nothing Then
					_CalculoICMSDesonerado_efisc_W = TearOff.CalculoICMSDesonerado_efisc
				End If
				Return _CalculoICMSDesonerado_efisc_W
			End Get
		End Property


			''' <summary>
			''' Returns the where clause to an empty state, and both halves are needed. Flushing
			''' alone would leave the caches handing out parameters already flushed from the query.
			''' Nulling alone would leave the old conditions registered, and the next reads would
			''' add duplicates beside them.
			''' </summary>
			Public Sub WhereClauseReset()

		' Clears each column cache, one line per column, so the next read of any column goes back
		' through TearOff.
		_Empresa_efisc_W = Nothing
		_RegTributario_efisc_W = Nothing
		_IdentificadorSCP_efisc_W = Nothing
		_TipoEscrituracao_efisc_W = Nothing
		_BuscaReceitaSPED_efisc_W = Nothing
		_ReceitaValFuturoSPED_efisc_W = Nothing
		_CodigoArb_efisc_W = Nothing
		_CodigoCMC_efisc_W = Nothing
		_NumApiEntrada_efisc_W = Nothing
		_NumApiSaida_efisc_W = Nothing
		_PorcCreditoSimplesNacional_efisc_W = Nothing
		_IndObrigatoriedadeECD_efisc_W = Nothing
		_EnviarEFDReinf_efisc_W = Nothing
		_DataInicioValidadeReinf_efisc_W = Nothing
		_TipoAmbienteReinf_efisc_W = Nothing
		_ContabilizaPagadora_efisc_W = Nothing
		_TipoContribuinteICMS_efisc_W = Nothing
		_NumApiEntradaServ_efisc_W = Nothing
		_NumApiSaidaServ_efisc_W = Nothing
		_SerieNFSaidaServ_efisc_W = Nothing
		_CriarDocFiscalProcApuracao_efisc_W = Nothing
		_EspecieDocFiscalProcApuracao_efisc_W = Nothing
		_GerarGuiaTributoApuracao_efisc_W = Nothing
		_ParcelarPagamentoApuracao_efisc_W = Nothing
		_QtdeParcelasPgtoApuracao_efisc_W = Nothing
		_ValorMinimoPgtoApuracao_efisc_W = Nothing
		_SerieNFEntradaServ_efisc_W = Nothing
		_ValorMinimoPgtoRET_efisc_W = Nothing
		_CalculoICMSDesonerado_efisc_W = Nothing
			' Drops the registered where parameters from the entity's query. The lines above only
			' allow the parameters to be recreated on demand; this call is what removes the
			' conditions.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class	


#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity the aggregate parameters belong to, in _entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
			''' <summary>
			''' Created on first read and reused afterwards. Passing Me lets the tear-off reach this
			''' clause. Every aggregate property below goes through this single instance.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

		''' <summary>
		''' Same lazy caching as the where properties. The first read takes the parameter from
		''' TearOff and stores it; later reads return the stored object without asking the tear-off
		''' again.
		''' </summary>
		Public ReadOnly Property Empresa_efisc() As AggregateParameter 
			Get
					' A field left at Nothing is the only signal to fetch. The If block is skipped
					' on every later read because the field is no longer Nothing.
					If _Empresa_efisc_W Is Nothing Then
						_Empresa_efisc_W = TearOff.Empresa_efisc
					End If
				Return _Empresa_efisc_W
			End Get
		End Property

		Public ReadOnly Property RegTributario_efisc() As AggregateParameter 
			Get
					If _RegTributario_efisc_W Is Nothing Then
						_RegTributario_efisc_W = TearOff.RegTributario_efisc
					End If
				Return _RegTributario_efisc_W
			End Get
		End Property

		Public ReadOnly Property IdentificadorSCP_efisc() As AggregateParameter 
			Get
					If _IdentificadorSCP_efisc_W Is Nothing Then
						_IdentificadorSCP_efisc_W = TearOff.IdentificadorSCP_efisc
					End If
				Return _IdentificadorSCP_efisc_W
			End Get
		End Property

		Public ReadOnly Property TipoEscrituracao_efisc() As AggregateParameter 
			Get
					If _TipoEscrituracao_efisc_W Is Nothing Then
						_TipoEscrituracao_efisc_W = TearOff.TipoEscrituracao_efisc
					End If
				Return _TipoEscrituracao_efisc_W
			End Get
		End Property

		Public ReadOnly Property BuscaReceitaSPED_efisc() As AggregateParameter 
			Get
					If _BuscaReceitaSPED_efisc_W Is Nothing Then
						_BuscaReceitaSPED_efisc_W = TearOff.BuscaReceitaSPED_efisc
					End If
				Return _BuscaReceitaSPED_efisc_W
			End Get
		End Property

		Public ReadOnly Property ReceitaValFuturoSPED_efisc() As AggregateParameter 
			Get
					If _ReceitaValFuturoSPED_efisc_W Is Nothing Then
						_ReceitaValFuturoSPED_efisc_W = TearOff.ReceitaValFuturoSPED_efisc
					End If
				Return _ReceitaValFuturoSPED_efisc_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern. The property name, the cache field and the TearOff member all
		''' share one name.
		''' </summary>
		Public ReadOnly Property CodigoArb_efisc() As AggregateParameter 
			Get
					If _CodigoArb_efisc_W Is Nothing Then
						_CodigoArb_efisc_W = TearOff.CodigoArb_efisc
					End If
				Return _CodigoArb_efisc_W
			End Get
		End Property

		Public ReadOnly Property CodigoCMC_efisc() As AggregateParameter 
			Get
					If _CodigoCMC_efisc_W Is Nothing Then
						_CodigoCMC_efisc_W = TearOff.CodigoCMC_efisc
					End If
				Return _CodigoCMC_efisc_W
			End Get
		End Property

		Public ReadOnly Property NumApiEntrada_efisc() As AggregateParameter 
			Get
					If _NumApiEntrada_efisc_W Is Nothing Then
						_NumApiEntrada_efisc_W = TearOff.NumApiEntrada_efisc
					End If
				Return _NumApiEntrada_efisc_W
			End Get
		End Property

		Public ReadOnly Property NumApiSaida_efisc() As AggregateParameter 
			Get
					If _NumApiSaida_efisc_W Is Nothing Then
						_NumApiSaida_efisc_W = TearOff.NumApiSaida_efisc
					End If
				Return _NumApiSaida_efisc_W
			End Get
		End Property

		''' <summary>
		''' Last aggregate property. Each one returns its own cache field, so two different columns
		''' never share a parameter object.
		''' </summary>
		Public ReadOnly Property PorcCreditoSimplesNacional_efisc() As AggregateParameter 
			Get
					If _PorcCreditoSimplesNacional_efisc_W Is Nothing Then
						_PorcCreditoSimplesNacional_efisc_W = TearOff.PorcCreditoSimplesNacional_efisc
					End If
				Return _PorcCreditoSimplesNacional_efisc_W
			End Get
		End Property


		''' <summary>
		''' One cache per column, each starting at Nothing so the first property read triggers the
		''' fetch. The column names match those WhereClauseReset clears in the where clause.
		''' </summary>
		Dim _Empresa_efisc_W As AggregateParameter = Nothing
		Dim _RegTributario_efisc_W As AggregateParameter = Nothing
		Dim _IdentificadorSCP_efisc_W As AggregateParameter = Nothing
		Dim _TipoEscrituracao_efisc_W As AggregateParameter = Nothing
		Dim _BuscaReceitaSPED_efisc_W As AggregateParameter = Nothing
		Dim _ReceitaValFuturoSPED_efisc_W As AggregateParameter = Nothing
		Dim _CodigoArb_efisc_W As AggregateParameter = Nothing
		Dim _CodigoCMC_efisc_W As AggregateParameter = Nothing
		Dim _NumApiEntrada_efisc_W As AggregateParameter = Nothing
		Dim _NumApiSaida_efisc_W As AggregateParameter = Nothing
		Dim _PorcCreditoSimplesNacional_efisc_W As AggregateParameter = Nothing
		Dim _IndObrigatoriedadeECD_efisc_W As AggregateParameter = Nothing
		Dim _EnviarEFDReinf_efisc_W As AggregateParameter = Nothing
		Dim _DataInicioValidadeReinf_efisc_W As AggregateParameter = Nothing
		Dim _TipoAmbienteReinf_efisc_W As AggregateParameter = Nothing
		Dim _ContabilizaPagadora_efisc_W As AggregateParameter = Nothing
		Dim _TipoContribuinteICMS_efisc_W As AggregateParameter = Nothing
		Dim _NumApiEntradaServ_efisc_W As AggregateParameter = Nothing
		Dim _NumApiSaidaServ_efisc_W As AggregateParameter = Nothing
		Dim _SerieNFSaidaServ_efisc_W As AggregateParameter = Nothing
		Dim _CriarDocFiscalProcApuracao_efisc_W As AggregateParameter = Nothing
		Dim _EspecieDocFiscalProcApuracao_efisc_W As AggregateParameter = Nothing
		Dim _GerarGuiaTributoApuracao_efisc_W As AggregateParameter = Nothing
		Dim _ParcelarPagamentoApuracao_efisc_W As AggregateParameter = Nothing
		Dim _QtdeParcelasPgtoApuracao_efisc_W As AggregateParameter = Nothing
		Dim _ValorMinimoPgtoApuracao_efisc_W As AggregateParameter = Nothing
		Dim _SerieNFEntradaServ_efisc_W As AggregateParameter = Nothing
		Dim _ValorMinimoPgtoRET_efisc_W As AggregateParameter = Nothing
		Dim _CalculoICMSDesonerado_efisc_W As AggregateParameter = Nothing

		''' <summary>
		''' The entity given to the constructor.
		''' </summary>
		Dim _entity As BusinessEntity

		''' <summary>
		''' Backing field for TearOff. It stays Nothing until the first read of that property
		''' creates the instance.
		''' </summary>
		Dim _tearOff As TearOffAggregateParameter
    End Class	


#End Region

End Class
