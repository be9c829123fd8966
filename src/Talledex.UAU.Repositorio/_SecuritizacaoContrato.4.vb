' Builds equality filters for a query over contract securitization records, one per column, and
' holds column field handles for the entity. Each tear-off property creates a new WhereParameter
' with an Equal operand and registers it with the owning entity's Query under its QuerySource. The
' WhereClause properties of the same names call the tear-off once, keep the result in a matching
' _W field, and return that cached object afterwards, so the condition is added to the query only
' once. WhereClauseReset clears those caches and flushes the query's where list together, so the
' next property access registers a fresh condition.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _SecuritizacaoContrato
	Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Keeps the WhereClause that created this tear-off, because every property here
			''' reaches the entity's Query and QuerySource through that clause's private _entity
			''' field.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				' The clause is stored, not the entity, so whatever entity the clause holds when a
				' property is read is the one the condition is added to.
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Unlike the cached WhereClause.Num_sec, every read builds and registers a new
			''' condition. Reading it twice puts two separate Num_sec conditions into the query,
			''' which lets a caller filter the same column more than once.
			''' </summary>
			Public ReadOnly Property Num_sec() As WhereParameter
				Get
					' The first argument is the column name as a string and must match the name
					' the query layer expects. Parameters.Num_sec supplies the parameter object
					' tied to that column, and Equal is the starting comparison.
					Dim where As WhereParameter = New WhereParameter("Num_sec", Parameters.Num_sec, WhereParameter.Operand.Equal)
					' Registration happens as a side effect of the getter, so merely reading the
					' property, even in a debugger watch, changes the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets the same object that was registered, so changes made to it
					' afterwards through its reference apply to the condition already in the
					' query.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern as Num_sec: a new Anexos_sec equality condition is created and added to
			''' the query on every read.
			''' </summary>
			Public ReadOnly Property Anexos_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_sec", Parameters.Anexos_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Identificador_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Identificador_sec", Parameters.Identificador_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Descricao_sec", Parameters.Descricao_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Empresa_sec", Parameters.Empresa_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column name string and the Parameters member must name the same column; a
			''' mismatch would give a condition whose name and parameter disagree.
			''' </summary>
			Public ReadOnly Property DataEmissao_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataEmissao_sec", Parameters.DataEmissao_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdePapeis_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdePapeis_sec", Parameters.QtdePapeis_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPreco_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorPreco_sec", Parameters.ValorPreco_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeParcela_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeParcela_sec", Parameters.QtdeParcela_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build-and-register pattern; each read adds another TxJuros_sec condition to the
			''' query.
			''' </summary>
			Public ReadOnly Property TxJuros_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TxJuros_sec", Parameters.TxJuros_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retroacao_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Retroacao_sec", Parameters.Retroacao_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrimeiraParcela_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataPrimeiraParcela_sec", Parameters.DataPrimeiraParcela_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTarifaAnalise_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorTarifaAnalise_sec", Parameters.ValorTarifaAnalise_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TxAdicional_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TxAdicional_sec", Parameters.TxAdicional_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoVenc_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoVenc_sec", Parameters.TipoVenc_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Reajuste_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Reajuste_sec", Parameters.Reajuste_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern as the other tear-off properties; the WhereClause property
			''' Securitizadora_sec caches the first object this returns.
			''' </summary>
			Public ReadOnly Property Securitizadora_sec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Securitizadora_sec", Parameters.Securitizadora_sec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Set only in the constructor and never replaced, so each tear-off stays bound to one
			''' WhereClause for its whole life.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave the old conditions in the
		''' query, and flushing only the query would make the cached properties keep returning
		''' objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		#Region "Where Clause Reset"
		' Call this to clear out all the where items previously set
		Me._Num_sec_W = Nothing
		' Each cached field goes back to Nothing so that the next read of its property goes
		' through the tear-off again and adds a new condition.
		Me._Anexos_sec_W = Nothing
		Me._Identificador_sec_W = Nothing
		Me._Descricao_sec_W = Nothing
		Me._Empresa_sec_W = Nothing
		Me._DataEmissao_sec_W = Nothing
		Me._QtdePapeis_sec_W = Nothing
		Me._ValorPreco_sec_W = Nothing
		Me._QtdeParcela_sec_W = Nothing
		Me._TxJuros_sec_W = Nothing
		Me._Retroacao_sec_W = Nothing
		Me._DataPrimeiraParcela_sec_W = Nothing
		Me._ValorTarifaAnalise_sec_W = Nothing
		Me._TxAdicional_sec_W = Nothing
		Me._TipoVenc_sec_W = Nothing
		Me._Reajuste_sec_W = Nothing
		Me._Securitizadora_sec_W = Nothing
		' These fields are reset the same way; every _W field declared below is cleared here, so a
		' newly added column needs a line in this list as well as a field and a property.
		Me._EmissorHipotecario_sec_W = Nothing
		Me._Banco_sec_W = Nothing
		Me._UsrCad_sec_W = Nothing
		Me._DataCad_sec_W = Nothing
		Me._Amortizacao_sec_W = Nothing
		Me._DataInicioJuros_sec_W = Nothing
		Me._Agencia_sec_W = Nothing
		Me._Conta_sec_W = Nothing
		Me._TipoJuros_sec_W = Nothing
		Me._DataInicioCorrecao_sec_W = Nothing
		Me._TxJurosAtraso_sec_W = Nothing
		Me._TxMulta_sec_W = Nothing
		Me._TipoFluxoPagamento_sec_W = Nothing
		Me._ItemProc_sec_W = Nothing
		Me._CapPgto_sec_W = Nothing
		Me._CodigoCmf_sec_W = Nothing
		Me._CapContrato_sec_W = Nothing
		Me._HistLancFluxoPGTO_sec_W = Nothing
		Me._HistLancContrato_sec_W = Nothing
		Me._ObraProc_sec_W = Nothing
		Me._CarenciaPrincipal_sec_W = Nothing
		Me._CarenciaJuros_sec_W = Nothing
		Me._CarenciaCorrecao_sec_W = Nothing
		' The flush runs after the caches are cleared. On return, the query's where list and every
		' cached parameter are empty together.
		Me._entity.Query.FlushWhereParameters()

		#End Region	
		
		End Sub
	
		''' <summary>
		''' Lazy cache over the tear-off. For example, the first read of Num_sec finds _Num_sec_W is
		''' Nothing, calls TearOff.Num_sec, which adds one condition to the query, and stores it. A
		''' second read returns that same object and adds nothing. After WhereClauseReset the field
		''' is Nothing again, so the next read adds a fresh condition.
		''' </summary>
		Public ReadOnly Property Num_sec() As WhereParameter
			Get
				' An Is Nothing test is the only check, so a cached object is kept until
				' WhereClauseReset, even when the caller has changed its contents.
				if _Num_sec_W Is Nothing Then
					_Num_sec_W = TearOff.Num_sec
				End If
				Return _Num_sec_W
			End Get
		End Property

		''' <summary>
		''' Same caching as Num_sec: the Anexos_sec condition is registered on first read and reused
		''' until the next reset.
		''' </summary>
		Public ReadOnly Property Anexos_sec() As WhereParameter
			Get
				if _Anexos_sec_W Is Nothing Then
					_Anexos_sec_W = TearOff.Anexos_sec
				End If
				Return _Anexos_sec_W
			End Get
		End Property

		Public ReadOnly Property Identificador_sec() As WhereParameter
			Get
				if _Identificador_sec_W Is Nothing Then
					_Identificador_sec_W = TearOff.Identificador_sec
				End If
				Return _Identificador_sec_W
			End Get
		End Property

		Public ReadOnly Property Descricao_sec() As WhereParameter
			Get
				if _Descricao_sec_W Is Nothing Then
					_Descricao_sec_W = TearOff.Descricao_sec
				End If
				Return _Descricao_sec_W
			End Get
		End Property

		Public ReadOnly Property Empresa_sec() As WhereParameter
			Get
				if _Empresa_sec_W Is Nothing Then
					_Empresa_sec_W = TearOff.Empresa_sec
				End If
				Return _Empresa_sec_W
			End Get
		End Property

		Public ReadOnly Property DataEmissao_sec() As WhereParameter
			Get
				if _DataEmissao_sec_W Is Nothing Then
					_DataEmissao_sec_W = TearOff.DataEmissao_sec
				End If
				Return _DataEmissao_sec_W
			End Get
		End Property

		Public ReadOnly Property QtdePapeis_sec() As WhereParameter
			Get
				if _QtdePapeis_sec_W Is Nothing Then
					_QtdePapeis_sec_W = TearOff.QtdePapeis_sec
				End If
				Return _QtdePapeis_sec_W
			End Get
		End Property

		Public ReadOnly Property ValorPreco_sec() As WhereParameter
			Get
				if _ValorPreco_sec_W Is Nothing Then
					_ValorPreco_sec_W = TearOff.ValorPreco_sec
				End If
				Return _ValorPreco_sec_W
			End Get
		End Property

		Public ReadOnly Property QtdeParcela_sec() As WhereParameter
			Get
				if _QtdeParcela_sec_W Is Nothing Then
					_QtdeParcela_sec_W = TearOff.QtdeParcela_sec
				End If
				Return _QtdeParcela_sec_W
			End Get
		End Property

		''' <summary>
		''' The cached TxJuros_sec object is returned on every later read, so code that needs a
		''' second condition on this column must use TearOff.TxJuros_sec directly.
		''' </summary>
		Public ReadOnly Property TxJuros_sec() As WhereParameter
			Get
				if _TxJuros_sec_W Is Nothing Then
					_TxJuros_sec_W = TearOff.TxJuros_sec
				End If
				Return _TxJuros_sec_W
			End Get
		End Property

		Public ReadOnly Property Retroacao_sec() As WhereParameter
			Get
				if _Retroacao_sec_W Is Nothing Then
					_Retroacao_sec_W = TearOff.Retroacao_sec
				End If
				Return _Retroacao_sec_W
			End Get
		End Property

		Public ReadOnly Property DataPrimeiraParcela_sec() As WhereParameter
			Get
				if _DataPrimeiraParcela_sec_W Is Nothing Then
					_DataPrimeiraParcela_sec_W = TearOff.DataPrimeiraParcela_sec
				End If
				Return _DataPrimeiraParcela_sec_W
			End Get
		End Property

		Public ReadOnly Property ValorTarifaAnalise_sec() As WhereParameter
			Get
				if _ValorTarifaAnalise_sec_W Is Nothing Then
					_ValorTarifaAnalise_sec_W = TearOff.ValorTarifaAnalise_sec
				End If
				Return _ValorTarifaAnalise_sec_W
			End Get
		End Property

		Public ReadOnly Property TxAdicional_sec() As WhereParameter
			Get
				if _TxAdicional_sec_W Is Nothing Then
					_TxAdicional_sec_W = TearOff.TxAdicional_sec
				End If
				Return _TxAdicional_sec_W
			End Get
		End Property

		Public ReadOnly Property TipoVenc_sec() As WhereParameter
			Get
				if _TipoVenc_sec_W Is Nothing Then
					_TipoVenc_sec_W = TearOff.TipoVenc_sec
				End If
				Return _TipoVenc_sec_W
			End Get
		End Property

		Public ReadOnly Property Reajuste_sec() As WhereParameter
			Get
				if _Reajuste_sec_W Is Nothing Then
					_Reajuste_sec_W = TearOff.Reajuste_sec
				End If
				Return _Reajuste_sec_W
			End Get
		End Property

		Public ReadOnly Property Securitizadora_sec() As WhereParameter
			Get
				if _Securitizadora_sec_W Is Nothing Then
					_Securitizadora_sec_W = TearOff.Securitizadora_sec
				End If
				Return _Securitizadora_sec_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern; the first read goes through TearOff.EmissorHipotecario_sec, which
		''' registers the condition.
		''' </summary>
		Public ReadOnly Property EmissorHipotecario_sec() As WhereParameter
			Get
				if _EmissorHipotecario_sec_W Is Nothing Then
					_EmissorHipotecario_sec_W = TearOff.EmissorHipotecario_sec
				End If
				Return _EmissorHipotecario_sec_W
			End Get
		End Property

		Public ReadOnly Property Banco_sec() As WhereParameter
			Get
				if _Banco_sec_W Is Nothing Then
					_Banco_sec_W = TearOff.Banco_sec
				End If
				Return _Banco_sec_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_sec() As WhereParameter
			Get
				if _UsrCad_sec_W Is Nothing Then
					_UsrCad_sec_W = TearOff.UsrCad_sec
				End If
				Return _UsrCad_sec_W
			End Get
		End Property

		Public ReadOnly Property DataCad_sec() As WhereParameter
			Get
				if _DataCad_sec_W Is Nothing Then
					_DataCad_sec_W = TearOff.DataCad_sec
				End If
				Return _DataCad_sec_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern for Amortizacao_sec: one registration per reset cycle, and every
		''' read in between returns that object.
		''' </summary>
		Public ReadOnly Property Amortizacao_sec() As WhereParameter
			Get
				if _Amortizacao_sec_W Is Nothing Then
					_Amortizacao_sec_W = TearOff.Amortizacao_sec
				End If
				Return _Amortizacao_sec_W
			End Get
		End Property

		Public ReadOnly Property DataInicioJuros_sec() As WhereParameter
			Get
				if _DataInicioJuros_sec_W Is Nothing Then
					_DataInicioJuros_sec_W = TearOff.DataInicioJuros_sec
				End If
				Return _DataInicioJuros_sec_W
			End Get
		End Property

		Public ReadOnly Property Agencia_sec() As WhereParameter
			Get
				if _Agencia_sec_W Is Nothing Then
					_Agencia_sec_W = TearOff.Agencia_sec
				End If
				Return _Agencia_sec_W
			End Get
		End Property

		Public ReadOnly Property Conta_sec() As WhereParameter
			Get
				if _Conta_sec_W Is Nothing Then
					_Conta_sec_W = TearOff.Conta_sec
				End If
				Return _Conta_sec_W
			End Get
		End Property

		Public ReadOnly Property TipoJuros_sec() As WhereParameter
			Get
				if _TipoJuros_sec_W Is Nothing Then
					_TipoJuros_sec_W = TearOff.TipoJuros_sec
				End If
				Return _TipoJuros_sec_W
			End Get
		End Property

		Public ReadOnly Property DataInicioCorrecao_sec() As WhereParameter
			Get
				if _DataInicioCorrecao_sec_W Is Nothing Then
					_DataInicioCorrecao_sec_W = TearOff.DataInicioCorrecao_sec
				End If
				Return _DataInicioCorrecao_sec_W
			End Get
		End Property

		Public ReadOnly Property TxJurosAtraso_sec() As WhereParameter
			Get
				if _TxJurosAtraso_sec_W Is Nothing Then
					_TxJurosAtraso_sec_W = TearOff.TxJurosAtraso_sec
				End If
				Return _TxJurosAtraso_sec_W
			End Get
		End Property

		Public ReadOnly Property TxMulta_sec() As WhereParameter
			Get
				if _TxMulta_sec_W Is Nothing Then
					_TxMulta_sec_W = TearOff.TxMulta_sec
				End If
				Return _TxMulta_sec_W
			End Get
		End Property

		''' <summary>
		''' Same pattern; the value returned here is shared by every caller that reads
		''' TipoFluxoPagamento_sec before the next reset.
		''' </summary>
		Public ReadOnly Property TipoFluxoPagamento_sec() As WhereParameter
			Get
				if _TipoFluxoPagamento_sec_W Is Nothing Then
					_TipoFluxoPagamento_sec_W = TearOff.TipoFluxoPagamento_sec
				End If
				Return _TipoFluxoPagamento_sec_W
			End Get
		End Property

		Public ReadOnly Property ItemProc_sec() As WhereParameter
			Get
				if _ItemProc_sec_W Is Nothing Then
					_ItemProc_sec_W = TearOff.ItemProc_sec
				End If
				Return _ItemProc_sec_W
			End Get
		End Property

		Public ReadOnly Property CapPgto_sec() As WhereParameter
			Get
				if _CapPgto_sec_W Is Nothing Then
					_CapPgto_sec_W = TearOff.CapPgto_sec
				End If
				Return _CapPgto_sec_W
			End Get
		End Property

		Public ReadOnly Property CodigoCmf_sec() As WhereParameter
			Get
				if _CodigoCmf_sec_W Is Nothing Then
					_CodigoCmf_sec_W = TearOff.CodigoCmf_sec
				End If
				Return _CodigoCmf_sec_W
			End Get
		End Property

		Public ReadOnly Property CapContrato_sec() As WhereParameter
			Get
				if _CapContrato_sec_W Is Nothing Then
					_CapContrato_sec_W = TearOff.CapContrato_sec
				End If
				Return _CapContrato_sec_W
			End Get
		End Property

		Public ReadOnly Property HistLancFluxoPGTO_sec() As WhereParameter
			Get
				if _HistLancFluxoPGTO_sec_W Is Nothing Then
					_HistLancFluxoPGTO_sec_W = TearOff.HistLancFluxoPGTO_sec
				End If
				Return _HistLancFluxoPGTO_sec_W
			End Get
		End Property

		Public ReadOnly Property HistLancContrato_sec() As WhereParameter
			Get
				if _HistLancContrato_sec_W Is Nothing Then
					_HistLancContrato_sec_W = TearOff.HistLancContrato_sec
				End If
				Return _HistLancContrato_sec_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_sec() As WhereParameter
			Get
				if _ObraProc_sec_W Is Nothing Then
					_ObraProc_sec_W = TearOff.ObraProc_sec
				End If
				Return _ObraProc_sec_W
			End Get
		End Property

		''' <summary>
		''' Same pattern; the three Carencia properties each keep their own cache field, so
		''' filtering one of them does not register the others.
		''' </summary>
		Public ReadOnly Property CarenciaPrincipal_sec() As WhereParameter
			Get
				if _CarenciaPrincipal_sec_W Is Nothing Then
					_CarenciaPrincipal_sec_W = TearOff.CarenciaPrincipal_sec
				End If
				Return _CarenciaPrincipal_sec_W
			End Get
		End Property

		Public ReadOnly Property CarenciaJuros_sec() As WhereParameter
			Get
				if _CarenciaJuros_sec_W Is Nothing Then
					_CarenciaJuros_sec_W = TearOff.CarenciaJuros_sec
				End If
				Return _CarenciaJuros_sec_W
			End Get
		End Property

		''' <summary>
		''' Last cached property; like the others it depends on a matching _W field below and a line
		''' in WhereClauseReset.
		''' </summary>
		Public ReadOnly Property CarenciaCorrecao_sec() As WhereParameter
			Get
				if _CarenciaCorrecao_sec_W Is Nothing Then
					_CarenciaCorrecao_sec_W = TearOff.CarenciaCorrecao_sec
				End If
				Return _CarenciaCorrecao_sec_W
			End Get
		End Property

		''' <summary>
		''' Each _W field holds the condition already registered for its column, or Nothing when
		''' none has been added since construction or the last WhereClauseReset.
		''' </summary>
		Private _Num_sec_W As WhereParameter = Nothing
		Private _Anexos_sec_W As WhereParameter = Nothing
		Private _Identificador_sec_W As WhereParameter = Nothing
		Private _Descricao_sec_W As WhereParameter = Nothing
		Private _Empresa_sec_W As WhereParameter = Nothing
		Private _DataEmissao_sec_W As WhereParameter = Nothing
		Private _QtdePapeis_sec_W As WhereParameter = Nothing
		Private _ValorPreco_sec_W As WhereParameter = Nothing
		Private _QtdeParcela_sec_W As WhereParameter = Nothing
		Private _TxJuros_sec_W As WhereParameter = Nothing
		Private _Retroacao_sec_W As WhereParameter = Nothing
		Private _DataPrimeiraParcela_sec_W As WhereParameter = Nothing
		Private _ValorTarifaAnalise_sec_W As WhereParameter = Nothing
		Private _TxAdicional_sec_W As WhereParameter = Nothing
		Private _TipoVenc_sec_W As WhereParameter = Nothing
		Private _Reajuste_sec_W As WhereParameter = Nothing
		Private _Securitizadora_sec_W As WhereParameter = Nothing
		Private _EmissorHipotecario_sec_W As WhereParameter = Nothing
		Private _Banco_sec_W As WhereParameter = Nothing
		Private _UsrCad_sec_W As WhereParameter = Nothing
		Private _DataCad_sec_W As WhereParameter = Nothing
		Private _Amortizacao_sec_W As WhereParameter = Nothing
		Private _DataInicioJuros_sec_W As WhereParameter = Nothing
		Private _Agencia_sec_W As WhereParameter = Nothing
		Private _Conta_sec_W As WhereParameter = Nothing
		Private _TipoJuros_sec_W As WhereParameter = Nothing
		Private _DataInicioCorrecao_sec_W As WhereParameter = Nothing
		Private _TxJurosAtraso_sec_W As WhereParameter = Nothing
		Private _TxMulta_sec_W As WhereParameter = Nothing
		Private _TipoFluxoPagamento_sec_W As WhereParameter = Nothing
		Private _ItemProc_sec_W As WhereParameter = Nothing
		Private _CapPgto_sec_W As WhereParameter = Nothing
		Private _CodigoCmf_sec_W As WhereParameter = Nothing
		Private _CapContrato_sec_W As WhereParameter = Nothing
		Private _HistLancFluxoPGTO_sec_W As WhereParameter = Nothing
		Private _HistLancContrato_sec_W As WhereParameter = Nothing
		Private _ObraProc_sec_W As WhereParameter = Nothing
		Private _CarenciaPrincipal_sec_W As WhereParameter = Nothing
		Private _CarenciaJuros_sec_W As WhereParameter = Nothing
		''' <summary>
		''' All of these fields start as Nothing, so a new WhereClause registers nothing until a
		''' property is read.
		''' </summary>
		Private _CarenciaCorrecao_sec_W As WhereParameter = Nothing

		''' <summary>
		''' The entity passed in is the one whose Query receives every condition, both through the
		''' cached properties and through the tear-off.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The clause does not check for Nothing; the entity is first used when a tear-off
			' property reads its Query.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Backing field for the TearOff property, created on first use.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Creates one tear-off per WhereClause and passes Me, so all its conditions go to this
		''' clause's entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off holds no condition state of its own, so it can be created once and
				' shared by all the cached properties.
				if _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				' The same tear-off instance is returned on every read, and WhereClauseReset does
				' not replace it.
				return _tearOff
			End Get
		End Property

		''' <summary>
		''' Set once in the constructor. The tear-off reads it through its stored clause to get the
		''' Query and QuerySource.
		''' </summary>
		Private _entity As BusinessEntity
    End Class	

#End Region	

#Region "Fields Collection"	
	Partial Private class MyFields
	
		''' <summary>
		''' MyFields holds one UAUADODB.Field reference per column. These are plain auto-properties
		''' with no logic, so each stays Nothing until some other code assigns it.
		''' </summary>
		Public Property TxMulta_sec As UAUADODB.Field

		Public Property TipoFluxoPagamento_sec As UAUADODB.Field

		Public Property ItemProc_sec As UAUADODB.Field

		Public Property CapPgto_sec As UAUADODB.Field

		Public Property CodigoCmf_sec As UAUADODB.Field

		Public Property CapContrato_sec As UAUADODB.Field

		''' <summary>
		''' Holds the Field for HistLancFluxoPGTO_sec; like the others, nothing here reads or writes
		''' it.
		''' </summary>
		Public Property HistLancFluxoPGTO_sec As UAUADODB.Field

		Public Property HistLancContrato_sec As UAUADODB.Field

		Public Property ObraProc_sec As UAUADODB.Field

		Public Property CarenciaPrincipal_sec As UAUADODB.Field

		Public Property CarenciaJuros_sec As UAUADODB.Field

		''' <summary>
		''' Last Field property. Adding a column means keeping this list, the cached where
		''' properties, their _W fields and the reset list in step.
		''' </summary>
		Public Property CarenciaCorrecao_sec As UAUADODB.Field

    End Class	
#End Region	

	
End Class
