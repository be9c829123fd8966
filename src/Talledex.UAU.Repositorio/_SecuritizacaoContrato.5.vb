' Builds query filters and aggregate selections for the securitization contract entity's columns,
' through two nested helper groups. In the where-clause tear-off, each property read creates a new
' equality WhereParameter for one column. That parameter is registered on the owning entity's
' Query under its QuerySource at once, and the same object is returned. The aggregate clause holds
' its entity and lazily creates a single tear-off. It also caches one AggregateParameter per
' column, so the tear-off is reached only on a column's first read. AggregateClauseReset clears
' those caches and flushes the Query's aggregate list; call it before building a fresh set of
' aggregates.
#Region "Using"
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _SecuritizacaoContrato
	Inherits SqlClientEntity

		#Region "Where Clause"
    		Partial Public Class WhereClause

        #Region "TearOff's"
			Partial Public Class TearOffWhereParameter

		''' <summary>
		''' This getter has a side effect. Every read constructs a new Equal parameter for the
		''' EmissorHipotecario_sec column and appends it to the entity's Query, so reading it twice
		''' yields two separate filter entries on the same column. Read it once and keep the
		''' returned object if it is needed again.
		''' </summary>
		Public ReadOnly Property EmissorHipotecario_sec() As WhereParameter
			Get
				' The column name is a string literal paired with the Parameters member of the
				' same name, so the compiler does not check that the two agree. A renamed column
				' must be changed in both places. The operand is fixed at Equal.
				Dim where As WhereParameter = New WhereParameter("EmissorHipotecario_sec", Parameters.EmissorHipotecario_sec, WhereParameter.Operand.Equal)
				' Registration happens inside the getter, before the caller sees the object. The
				' entity is reached through _clause._entity, and its QuerySource is passed along
				' with the parameter.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' The returned instance is the one already held by the Query, not a copy made
				' after registration.
				Return where
			End Get
		End Property

		''' <summary>
		''' Example: reading Banco_sec twice produces two WhereParameter objects, both Equal on
		''' "Banco_sec" and both passed to AddWhereParemeter. The Query then holds two entries for
		''' that column, not one.
		''' </summary>
		Public ReadOnly Property Banco_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Banco_sec", Parameters.Banco_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UsrCad_sec", Parameters.UsrCad_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Same create-register-return sequence as the properties above. Because the operand is
		''' Equal, this date column is matched against a single value rather than a range.
		''' </summary>
		Public ReadOnly Property DataCad_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataCad_sec", Parameters.DataCad_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Amortizacao_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Amortizacao_sec", Parameters.Amortizacao_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicioJuros_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataInicioJuros_sec", Parameters.DataInicioJuros_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Agencia_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Agencia_sec", Parameters.Agencia_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Conta_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Conta_sec", Parameters.Conta_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' No caching exists on this side. Unlike the aggregate clause below, there is no backing
		''' field and no reset, so each access is a fresh registration.
		''' </summary>
		Public ReadOnly Property TipoJuros_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TipoJuros_sec", Parameters.TipoJuros_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicioCorrecao_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataInicioCorrecao_sec", Parameters.DataInicioCorrecao_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TxJurosAtraso_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TxJurosAtraso_sec", Parameters.TxJurosAtraso_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TxMulta_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TxMulta_sec", Parameters.TxMulta_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The column string and the Parameters member must name the same column. A mismatch here
		''' would not fail until the query runs.
		''' </summary>
		Public ReadOnly Property TipoFluxoPagamento_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TipoFluxoPagamento_sec", Parameters.TipoFluxoPagamento_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemProc_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ItemProc_sec", Parameters.ItemProc_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapPgto_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapPgto_sec", Parameters.CapPgto_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoCmf_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodigoCmf_sec", Parameters.CodigoCmf_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapContrato_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapContrato_sec", Parameters.CapContrato_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Follows the same pattern. The mixed-case column name is passed exactly as written, so
		''' the literal must match the column's spelling.
		''' </summary>
		Public ReadOnly Property HistLancFluxoPGTO_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("HistLancFluxoPGTO_sec", Parameters.HistLancFluxoPGTO_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLancContrato_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("HistLancContrato_sec", Parameters.HistLancContrato_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProc_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ObraProc_sec", Parameters.ObraProc_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CarenciaPrincipal_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CarenciaPrincipal_sec", Parameters.CarenciaPrincipal_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CarenciaJuros_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CarenciaJuros_sec", Parameters.CarenciaJuros_sec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This is the last where tear-off entry. Like the others, it pairs a string literal with
		''' the Parameters member of the same name, so a new column needs both a matching Parameters
		''' member and a property of this shape.
		''' </summary>
		Public ReadOnly Property CarenciaCorrecao_sec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CarenciaCorrecao_sec", Parameters.CarenciaCorrecao_sec, WhereParameter.Operand.Equal)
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
			''' Stores the owning entity. Every cached property (through the tear-off) and
			''' AggregateClauseReset go through this reference to reach Query, so it must not be
			''' Nothing when any of them runs.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub

		#Region "TearOff's"
			<System.Runtime.InteropServices.ComVisible(False)> _
			Partial Public Class TearOffAggregateParameter

		''' <summary>
		''' The tear-off keeps a back-reference to its clause and reaches the entity's Query through
		''' it. It therefore works on the clause's entity and holds none of its own.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

		''' <summary>
		''' Unlike the where tear-off, this registers with AddAggregateParameter, with no
		''' QuerySource and no operand. Each read creates and registers a new object; the cached
		''' Num_sec property on the clause keeps it from being added more than once.
		''' </summary>
		Public ReadOnly Property Num_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Num_sec", Parameters.Num_sec)
				' Registration happens before return, so merely reading this member changes the
				' Query's aggregate list.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Set only by the constructor, and used solely to reach _entity.
		''' </summary>
		Private _clause As AggregateClause

			End Class	

		#End Region

			''' <summary>
			''' Creates the tear-off on first access and reuses it afterwards, so all cached
			''' properties below share one instance bound to this clause. AggregateClauseReset does
			''' not clear it.
			''' </summary>
			Public ReadOnly Property TearOff() As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffAggregateParameter(Me)
					End If
					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' Example: the first read finds _Num_sec_W empty and calls TearOff.Num_sec, which
			''' builds AggregateParameter("Num_sec", Parameters.Num_sec) and adds it to Query. The
			''' second read returns the cached object and adds nothing. After AggregateClauseReset,
			''' the third read registers a new one.
			''' </summary>
			Public ReadOnly Property Num_sec() As AggregateParameter 
				Get
					' The Nothing check is what turns the tear-off call into a one-time action per
					' column. Once the reset sets the field back to Nothing, the next read goes
					' through TearOff again.
					If _Num_sec_W Is Nothing Then
						_Num_sec_W = TearOff.Num_sec
					End If
					Return _Num_sec_W
				End Get
			End Property

			''' <summary>
			''' Same cache-then-delegate pattern. Whatever TearOff.Anexos_sec returns is stored and
			''' handed back unchanged on every later read until the clause is reset.
			''' </summary>
			Public ReadOnly Property Anexos_sec() As AggregateParameter 
				Get
					If _Anexos_sec_W Is Nothing Then
						_Anexos_sec_W = TearOff.Anexos_sec
					End If
					Return _Anexos_sec_W
				End Get
			End Property

			Public ReadOnly Property Identificador_sec() As AggregateParameter 
				Get
					If _Identificador_sec_W Is Nothing Then
						_Identificador_sec_W = TearOff.Identificador_sec
					End If
					Return _Identificador_sec_W
				End Get
			End Property

			Public ReadOnly Property Descricao_sec() As AggregateParameter 
				Get
					If _Descricao_sec_W Is Nothing Then
						_Descricao_sec_W = TearOff.Descricao_sec
					End If
					Return _Descricao_sec_W
				End Get
			End Property

			Public ReadOnly Property Empresa_sec() As AggregateParameter 
				Get
					If _Empresa_sec_W Is Nothing Then
						_Empresa_sec_W = TearOff.Empresa_sec
					End If
					Return _Empresa_sec_W
				End Get
			End Property

			Public ReadOnly Property DataEmissao_sec() As AggregateParameter 
				Get
					If _DataEmissao_sec_W Is Nothing Then
						_DataEmissao_sec_W = TearOff.DataEmissao_sec
					End If
					Return _DataEmissao_sec_W
				End Get
			End Property

			''' <summary>
			''' The cached object is shared by all readers. Any change made to it through one
			''' reference is seen through every other reference to this property.
			''' </summary>
			Public ReadOnly Property QtdePapeis_sec() As AggregateParameter 
				Get
					If _QtdePapeis_sec_W Is Nothing Then
						_QtdePapeis_sec_W = TearOff.QtdePapeis_sec
					End If
					Return _QtdePapeis_sec_W
				End Get
			End Property

			Public ReadOnly Property ValorPreco_sec() As AggregateParameter 
				Get
					If _ValorPreco_sec_W Is Nothing Then
						_ValorPreco_sec_W = TearOff.ValorPreco_sec
					End If
					Return _ValorPreco_sec_W
				End Get
			End Property

			Public ReadOnly Property QtdeParcela_sec() As AggregateParameter 
				Get
					If _QtdeParcela_sec_W Is Nothing Then
						_QtdeParcela_sec_W = TearOff.QtdeParcela_sec
					End If
					Return _QtdeParcela_sec_W
				End Get
			End Property

			Public ReadOnly Property TxJuros_sec() As AggregateParameter 
				Get
					If _TxJuros_sec_W Is Nothing Then
						_TxJuros_sec_W = TearOff.TxJuros_sec
					End If
					Return _TxJuros_sec_W
				End Get
			End Property

			Public ReadOnly Property Retroacao_sec() As AggregateParameter 
				Get
					If _Retroacao_sec_W Is Nothing Then
						_Retroacao_sec_W = TearOff.Retroacao_sec
					End If
					Return _Retroacao_sec_W
				End Get
			End Property

			''' <summary>
			''' Reading the property is enough to fetch the parameter and cache it. A read made only
			''' to inspect the parameter still leaves it cached on the clause.
			''' </summary>
			Public ReadOnly Property DataPrimeiraParcela_sec() As AggregateParameter 
				Get
					If _DataPrimeiraParcela_sec_W Is Nothing Then
						_DataPrimeiraParcela_sec_W = TearOff.DataPrimeiraParcela_sec
					End If
					Return _DataPrimeiraParcela_sec_W
				End Get
			End Property

			Public ReadOnly Property ValorTarifaAnalise_sec() As AggregateParameter 
				Get
					If _ValorTarifaAnalise_sec_W Is Nothing Then
						_ValorTarifaAnalise_sec_W = TearOff.ValorTarifaAnalise_sec
					End If
					Return _ValorTarifaAnalise_sec_W
				End Get
			End Property

			Public ReadOnly Property TxAdicional_sec() As AggregateParameter 
				Get
					If _TxAdicional_sec_W Is Nothing Then
						_TxAdicional_sec_W = TearOff.TxAdicional_sec
					End If
					Return _TxAdicional_sec_W
				End Get
			End Property

			Public ReadOnly Property TipoVenc_sec() As AggregateParameter 
				Get
					If _TipoVenc_sec_W Is Nothing Then
						_TipoVenc_sec_W = TearOff.TipoVenc_sec
					End If
					Return _TipoVenc_sec_W
				End Get
			End Property

			Public ReadOnly Property Reajuste_sec() As AggregateParameter 
				Get
					If _Reajuste_sec_W Is Nothing Then
						_Reajuste_sec_W = TearOff.Reajuste_sec
					End If
					Return _Reajuste_sec_W
				End Get
			End Property

			Public ReadOnly Property Securitizadora_sec() As AggregateParameter 
				Get
					If _Securitizadora_sec_W Is Nothing Then
						_Securitizadora_sec_W = TearOff.Securitizadora_sec
					End If
					Return _Securitizadora_sec_W
				End Get
			End Property

			''' <summary>
			''' The where clause also exposes a property of this name. That one creates a filter on
			''' each read, while this one caches a single aggregate parameter, and the two go
			''' through different Query methods.
			''' </summary>
			Public ReadOnly Property EmissorHipotecario_sec() As AggregateParameter 
				Get
					If _EmissorHipotecario_sec_W Is Nothing Then
						_EmissorHipotecario_sec_W = TearOff.EmissorHipotecario_sec
					End If
					Return _EmissorHipotecario_sec_W
				End Get
			End Property

			Public ReadOnly Property Banco_sec() As AggregateParameter 
				Get
					If _Banco_sec_W Is Nothing Then
						_Banco_sec_W = TearOff.Banco_sec
					End If
					Return _Banco_sec_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_sec() As AggregateParameter 
				Get
					If _UsrCad_sec_W Is Nothing Then
						_UsrCad_sec_W = TearOff.UsrCad_sec
					End If
					Return _UsrCad_sec_W
				End Get
			End Property

			Public ReadOnly Property DataCad_sec() As AggregateParameter 
				Get
					If _DataCad_sec_W Is Nothing Then
						_DataCad_sec_W = TearOff.DataCad_sec
					End If
					Return _DataCad_sec_W
				End Get
			End Property

			Public ReadOnly Property Amortizacao_sec() As AggregateParameter 
				Get
					If _Amortizacao_sec_W Is Nothing Then
						_Amortizacao_sec_W = TearOff.Amortizacao_sec
					End If
					Return _Amortizacao_sec_W
				End Get
			End Property

			Public ReadOnly Property DataInicioJuros_sec() As AggregateParameter 
				Get
					If _DataInicioJuros_sec_W Is Nothing Then
						_DataInicioJuros_sec_W = TearOff.DataInicioJuros_sec
					End If
					Return _DataInicioJuros_sec_W
				End Get
			End Property

			Public ReadOnly Property Agencia_sec() As AggregateParameter 
				Get
					If _Agencia_sec_W Is Nothing Then
						_Agencia_sec_W = TearOff.Agencia_sec
					End If
					Return _Agencia_sec_W
				End Get
			End Property

			Public ReadOnly Property Conta_sec() As AggregateParameter 
				Get
					If _Conta_sec_W Is Nothing Then
						_Conta_sec_W = TearOff.Conta_sec
					End If
					Return _Conta_sec_W
				End Get
			End Property

			Public ReadOnly Property TipoJuros_sec() As AggregateParameter 
				Get
					If _TipoJuros_sec_W Is Nothing Then
						_TipoJuros_sec_W = TearOff.TipoJuros_sec
					End If
					Return _TipoJuros_sec_W
				End Get
			End Property

			Public ReadOnly Property DataInicioCorrecao_sec() As AggregateParameter 
				Get
					If _DataInicioCorrecao_sec_W Is Nothing Then
						_DataInicioCorrecao_sec_W = TearOff.DataInicioCorrecao_sec
					End If
					Return _DataInicioCorrecao_sec_W
				End Get
			End Property

			Public ReadOnly Property TxJurosAtraso_sec() As AggregateParameter 
				Get
					If _TxJurosAtraso_sec_W Is Nothing Then
						_TxJurosAtraso_sec_W = TearOff.TxJurosAtraso_sec
					End If
					Return _TxJurosAtraso_sec_W
				End Get
			End Property

			Public ReadOnly Property TxMulta_sec() As AggregateParameter 
				Get
					If _TxMulta_sec_W Is Nothing Then
						_TxMulta_sec_W = TearOff.TxMulta_sec
					End If
					Return _TxMulta_sec_W
				End Get
			End Property

			''' <summary>
			''' Follows the same lazy pattern. The backing field must stay listed in
			''' AggregateClauseReset, or this property would keep returning a parameter that the
			''' flush has already removed from Query.
			''' </summary>
			Public ReadOnly Property TipoFluxoPagamento_sec() As AggregateParameter 
				Get
					If _TipoFluxoPagamento_sec_W Is Nothing Then
						_TipoFluxoPagamento_sec_W = TearOff.TipoFluxoPagamento_sec
					End If
					Return _TipoFluxoPagamento_sec_W
				End Get
			End Property

			Public ReadOnly Property ItemProc_sec() As AggregateParameter 
				Get
					If _ItemProc_sec_W Is Nothing Then
						_ItemProc_sec_W = TearOff.ItemProc_sec
					End If
					Return _ItemProc_sec_W
				End Get
			End Property

			Public ReadOnly Property CapPgto_sec() As AggregateParameter 
				Get
					If _CapPgto_sec_W Is Nothing Then
						_CapPgto_sec_W = TearOff.CapPgto_sec
					End If
					Return _CapPgto_sec_W
				End Get
			End Property

			Public ReadOnly Property CodigoCmf_sec() As AggregateParameter 
				Get
					If _CodigoCmf_sec_W Is Nothing Then
						_CodigoCmf_sec_W = TearOff.CodigoCmf_sec
					End If
					Return _CodigoCmf_sec_W
				End Get
			End Property

			Public ReadOnly Property CapContrato_sec() As AggregateParameter 
				Get
					If _CapContrato_sec_W Is Nothing Then
						_CapContrato_sec_W = TearOff.CapContrato_sec
					End If
					Return _CapContrato_sec_W
				End Get
			End Property

			Public ReadOnly Property HistLancFluxoPGTO_sec() As AggregateParameter 
				Get
					If _HistLancFluxoPGTO_sec_W Is Nothing Then
						_HistLancFluxoPGTO_sec_W = TearOff.HistLancFluxoPGTO_sec
					End If
					Return _HistLancFluxoPGTO_sec_W
				End Get
			End Property

			Public ReadOnly Property HistLancContrato_sec() As AggregateParameter 
				Get
					If _HistLancContrato_sec_W Is Nothing Then
						_HistLancContrato_sec_W = TearOff.HistLancContrato_sec
					End If
					Return _HistLancContrato_sec_W
				End Get
			End Property

			Public ReadOnly Property ObraProc_sec() As AggregateParameter 
				Get
					If _ObraProc_sec_W Is Nothing Then
						_ObraProc_sec_W = TearOff.ObraProc_sec
					End If
					Return _ObraProc_sec_W
				End Get
			End Property

			Public ReadOnly Property CarenciaPrincipal_sec() As AggregateParameter 
				Get
					If _CarenciaPrincipal_sec_W Is Nothing Then
						_CarenciaPrincipal_sec_W = TearOff.CarenciaPrincipal_sec
					End If
					Return _CarenciaPrincipal_sec_W
				End Get
			End Property

			Public ReadOnly Property CarenciaJuros_sec() As AggregateParameter 
				Get
					If _CarenciaJuros_sec_W Is Nothing Then
						_CarenciaJuros_sec_W = TearOff.CarenciaJuros_sec
					End If
					Return _CarenciaJuros_sec_W
				End Get
			End Property

			''' <summary>
			''' This is the last cached aggregate property. A new column needs a property like this,
			''' a backing field below and a line in AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property CarenciaCorrecao_sec() As AggregateParameter 
				Get
					If _CarenciaCorrecao_sec_W Is Nothing Then
						_CarenciaCorrecao_sec_W = TearOff.CarenciaCorrecao_sec
					End If
					Return _CarenciaCorrecao_sec_W
				End Get
			End Property

			''' <summary>
			''' Clears every cached aggregate field, then flushes the Query's aggregate list. This
			''' returns the clause to its post-construction state, except that the tear-off instance
			''' is kept.
			''' </summary>
			Public Sub AggregateClauseReset()
				_Num_sec_W = Nothing
				_Anexos_sec_W = Nothing
				_Identificador_sec_W = Nothing
				_Descricao_sec_W = Nothing
				_Empresa_sec_W = Nothing
				_DataEmissao_sec_W = Nothing
				_QtdePapeis_sec_W = Nothing
				_ValorPreco_sec_W = Nothing
				_QtdeParcela_sec_W = Nothing
				_TxJuros_sec_W = Nothing
				_Retroacao_sec_W = Nothing
				_DataPrimeiraParcela_sec_W = Nothing
				_ValorTarifaAnalise_sec_W = Nothing
				_TxAdicional_sec_W = Nothing
				_TipoVenc_sec_W = Nothing
				_Reajuste_sec_W = Nothing
				_Securitizadora_sec_W = Nothing
				_EmissorHipotecario_sec_W = Nothing
				_Banco_sec_W = Nothing
				_UsrCad_sec_W = Nothing
				_DataCad_sec_W = Nothing
				_Amortizacao_sec_W = Nothing
				_DataInicioJuros_sec_W = Nothing
				_Agencia_sec_W = Nothing
				_Conta_sec_W = Nothing
				_TipoJuros_sec_W = Nothing
				_DataInicioCorrecao_sec_W = Nothing
				_TxJurosAtraso_sec_W = Nothing
				_TxMulta_sec_W = Nothing
				_TipoFluxoPagamento_sec_W = Nothing
				_ItemProc_sec_W = Nothing
				_CapPgto_sec_W = Nothing
				_CodigoCmf_sec_W = Nothing
				_CapContrato_sec_W = Nothing
				_HistLancFluxoPGTO_sec_W = Nothing
				_HistLancContrato_sec_W = Nothing
				_ObraProc_sec_W = Nothing
				_CarenciaPrincipal_sec_W = Nothing
				_CarenciaJuros_sec_W = Nothing
				_CarenciaCorrecao_sec_W = Nothing

				' The flush comes after the fields are cleared. If the fields were not cleared,
				' the cached properties would keep returning parameters no longer in the Query,
				' and later reads would skip re-registering them.
				Me._entity.Query.FlushAggregateParameters()
			End Sub


			''' <summary>
			''' Per-column caches, all Nothing until the matching property is first read. Each field
			''' corresponds to one property above and is reset in AggregateClauseReset.
			''' </summary>
			Private _Num_sec_W As AggregateParameter = Nothing
			Private _Anexos_sec_W As AggregateParameter = Nothing
			Private _Identificador_sec_W As AggregateParameter = Nothing
			Private _Descricao_sec_W As AggregateParameter = Nothing
			Private _Empresa_sec_W As AggregateParameter = Nothing
			Private _DataEmissao_sec_W As AggregateParameter = Nothing
			Private _QtdePapeis_sec_W As AggregateParameter = Nothing
			Private _ValorPreco_sec_W As AggregateParameter = Nothing
			Private _QtdeParcela_sec_W As AggregateParameter = Nothing
			Private _TxJuros_sec_W As AggregateParameter = Nothing
			Private _Retroacao_sec_W As AggregateParameter = Nothing
			Private _DataPrimeiraParcela_sec_W As AggregateParameter = Nothing
			Private _ValorTarifaAnalise_sec_W As AggregateParameter = Nothing
			Private _TxAdicional_sec_W As AggregateParameter = Nothing
			Private _TipoVenc_sec_W As AggregateParameter = Nothing
			Private _Reajuste_sec_W As AggregateParameter = Nothing
			Private _Securitizadora_sec_W As AggregateParameter = Nothing
			Private _EmissorHipotecario_sec_W As AggregateParameter = Nothing
			Private _Banco_sec_W As AggregateParameter = Nothing
			Private _UsrCad_sec_W As AggregateParameter = Nothing
			Private _DataCad_sec_W As AggregateParameter = Nothing
			Private _Amortizacao_sec_W As AggregateParameter = Nothing
			Private _DataInicioJuros_sec_W As AggregateParameter = Nothing
			Private _Agencia_sec_W As AggregateParameter = Nothing
			Private _Conta_sec_W As AggregateParameter = Nothing
			Private _TipoJuros_sec_W As AggregateParameter = Nothing
			Private _DataInicioCorrecao_sec_W As AggregateParameter = Nothing
			Private _TxJurosAtraso_sec_W As AggregateParameter = Nothing
			Private _TxMulta_sec_W As AggregateParameter = Nothing
			Private _TipoFluxoPagamento_sec_W As AggregateParameter = Nothing
			Private _ItemProc_sec_W As AggregateParameter = Nothing
			Private _CapPgto_sec_W As AggregateParameter = Nothing
			Private _CodigoCmf_sec_W As AggregateParameter = Nothing
			Private _CapContrato_sec_W As AggregateParameter = Nothing
			Private _HistLancFluxoPGTO_sec_W As AggregateParameter = Nothing
			Private _HistLancContrato_sec_W As AggregateParameter = Nothing
			Private _ObraProc_sec_W As AggregateParameter = Nothing
			Private _CarenciaPrincipal_sec_W As AggregateParameter = Nothing
			Private _CarenciaJuros_sec_W As AggregateParameter = Nothing
			Private _CarenciaCorrecao_sec_W As AggregateParameter = Nothing

			''' <summary>
			''' Assigned only in the constructor. The cached properties, the tear-off and the reset
			''' all reach Query through this reference.
			''' </summary>
			Private _entity As BusinessEntity
			''' <summary>
			''' Created lazily by the TearOff property, and never cleared, not even by
			''' AggregateClauseReset.
			''' </summary>
			Private _tearOff As TearOffAggregateParameter
	
    	End Class	

		#End Region	

End Class
