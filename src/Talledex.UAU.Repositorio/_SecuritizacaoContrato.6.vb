' Adds two query-building helpers to the entity. Inside the aggregate clause, a tear-off exposes
' one read-only property per column. Every read of one of these properties builds an
' AggregateParameter from the column's name and its entry in Parameters, then appends it to the
' owning entity's Query. The JoinClause wraps a single JoinParameter. Its column properties fetch
' a JoinCondition from a lazily created TearOffJoinParameter and cache it in a private field.
' AddJoinCondition keys conditions by column, and by alias when one is given, so a repeat returns
' the first condition. ClearJoinConditions empties the parameter's conditions and the caches
' together.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _SecuritizacaoContrato
	Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

#Region "TearOff's"
#Region "class TearOffAggregateParameter"

        Partial Public Class TearOffAggregateParameter

		''' <summary>
		''' Reading this property is an action, not a lookup. Each read makes a new
		''' AggregateParameter and appends it to the query, so two reads of Anexos_sec register two
		''' aggregates on the same column. Every getter in this class works the same way; they
		''' differ only in the column they name.
		''' </summary>
		Public ReadOnly Property Anexos_sec() As AggregateParameter
			Get
				' The string literal and the Parameters member both name the column. Renaming a
				' column means changing both, because nothing here ties the literal to the
				' parameter's own name.
				Dim where As AggregateParameter = New AggregateParameter("Anexos_sec", Parameters.Anexos_sec)
				' The chain runs from the tear-off through its _clause to the entity and its
				' Query, so the aggregate lands on the query of the entity that owns this clause.
				' Registration is a side effect of the getter, so anything that merely evaluates
				' the property, a debugger watch included, also adds an aggregate.
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The registered parameter is handed back so the caller can go on configuring the
				' aggregate after it has been added.
				Return where
			End Get
		End Property

		Public ReadOnly Property Identificador_sec() As AggregateParameter
			Get
				' The column parameter is read from Parameters on every call rather than held on
				' this tear-off. Whatever Parameters.Identificador_sec returns at the moment of
				' the read is what goes into the aggregate.
				Dim where As AggregateParameter = New AggregateParameter("Identificador_sec", Parameters.Identificador_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Descricao_sec", Parameters.Descricao_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Empresa_sec", Parameters.Empresa_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataEmissao_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataEmissao_sec", Parameters.DataEmissao_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdePapeis_sec() As AggregateParameter
			Get
				' Reading QtdePapeis_sec in a loop, or in more than one place, adds one aggregate
				' per read. Keep the returned parameter in a local if the same aggregate must be
				' referenced again.
				Dim where As AggregateParameter = New AggregateParameter("QtdePapeis_sec", Parameters.QtdePapeis_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorPreco_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorPreco_sec", Parameters.ValorPreco_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeParcela_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeParcela_sec", Parameters.QtdeParcela_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TxJuros_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TxJuros_sec", Parameters.TxJuros_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Retroacao_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Retroacao_sec", Parameters.Retroacao_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Like the others, this getter keeps no field. This tear-off has no cache, unlike the
		''' JoinClause properties further down, which store what they return.
		''' </summary>
		Public ReadOnly Property DataPrimeiraParcela_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataPrimeiraParcela_sec", Parameters.DataPrimeiraParcela_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorTarifaAnalise_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorTarifaAnalise_sec", Parameters.ValorTarifaAnalise_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TxAdicional_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TxAdicional_sec", Parameters.TxAdicional_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoVenc_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoVenc_sec", Parameters.TipoVenc_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Reajuste_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Reajuste_sec", Parameters.Reajuste_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Securitizadora_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Securitizadora_sec", Parameters.Securitizadora_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmissorHipotecario_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EmissorHipotecario_sec", Parameters.EmissorHipotecario_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Banco_sec", Parameters.Banco_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsrCad_sec", Parameters.UsrCad_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_sec() As AggregateParameter
			Get
				' DataCad_sec follows the same steps. Each getter builds its own local named
				' where, so the properties share no state on this tear-off beyond _clause.
				Dim where As AggregateParameter = New AggregateParameter("DataCad_sec", Parameters.DataCad_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Amortizacao_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Amortizacao_sec", Parameters.Amortizacao_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicioJuros_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataInicioJuros_sec", Parameters.DataInicioJuros_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Agencia_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Agencia_sec", Parameters.Agencia_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Conta_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Conta_sec", Parameters.Conta_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The literal becomes the aggregate's name exactly as written. Nothing checks it against
		''' the column list, so it has to be kept in step with Parameters.TipoJuros_sec by hand.
		''' </summary>
		Public ReadOnly Property TipoJuros_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoJuros_sec", Parameters.TipoJuros_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicioCorrecao_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataInicioCorrecao_sec", Parameters.DataInicioCorrecao_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TxJurosAtraso_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TxJurosAtraso_sec", Parameters.TxJurosAtraso_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TxMulta_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TxMulta_sec", Parameters.TxMulta_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoFluxoPagamento_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoFluxoPagamento_sec", Parameters.TipoFluxoPagamento_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemProc_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ItemProc_sec", Parameters.ItemProc_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapPgto_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapPgto_sec", Parameters.CapPgto_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoCmf_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodigoCmf_sec", Parameters.CodigoCmf_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapContrato_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapContrato_sec", Parameters.CapContrato_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLancFluxoPGTO_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("HistLancFluxoPGTO_sec", Parameters.HistLancFluxoPGTO_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLancContrato_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("HistLancContrato_sec", Parameters.HistLancContrato_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProc_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ObraProc_sec", Parameters.ObraProc_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CarenciaPrincipal_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CarenciaPrincipal_sec", Parameters.CarenciaPrincipal_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CarenciaJuros_sec() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CarenciaJuros_sec", Parameters.CarenciaJuros_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CarenciaCorrecao_sec() As AggregateParameter
			Get
				' Aggregates are the only thing this tear-off produces. The join helpers below
				' work with JoinCondition objects and cache them, whereas this getter returns a
				' fresh AggregateParameter on every read.
				Dim where As AggregateParameter = New AggregateParameter("CarenciaCorrecao_sec", Parameters.CarenciaCorrecao_sec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


        End Class
		#End Region	

#End Region

    End Class

#End Region

#Region "Join Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' A JoinClause is bound to one JoinParameter for its whole life: every member below
        ''' forwards to it and nothing reassigns it. No argument check is made, so passing Nothing
        ''' defers the failure to the first member that uses _joinparameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built on first read and reused, so all column properties, and repeated
        ''' reads of them, share one TearOffJoinParameter over the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Because creation is lazy, constructing a JoinClause does no tear-off work until
                ' a column property is touched. ClearJoinConditions leaves this field alone, so
                ' the same tear-off serves both before and after a clear.
                If _tearOff Is Nothing Then
                    ' The tear-off is given the same JoinParameter reference that this clause
                    ' wraps.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
		
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Only forwards the name to the JoinParameter's AddResultColumnFromJoinedTable. This class
        ''' keeps no list of result columns and does no check on the name.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Result columns live on the JoinParameter, so clearing them here touches neither the join
        ''' conditions nor the cached JoinCondition fields; ClearJoinConditions handles those.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The JoinConditions dictionary is emptied and the per-column fields below (_Num_sec_J
        ''' and the others) are set back to Nothing, so a later property read registers a new
        ''' condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Both halves of the reset are needed. Clearing only the dictionary would leave the
            ' properties returning cached conditions that no longer belong to the join. Clearing
            ' only the fields would leave the old conditions in the join while later reads hand
            ' out others.
            Me._joinparameter.JoinConditions.Clear()
            ' There is one line per cache field declared in the Tearoff region, all 40 of them. A
            ' field added there needs a matching line here, or its property keeps returning a
            ' condition that was cleared from the dictionary.
            Me._Num_sec_J = Nothing
            Me._Anexos_sec_J = Nothing
            Me._Identificador_sec_J = Nothing
            Me._Descricao_sec_J = Nothing
            Me._Empresa_sec_J = Nothing
            Me._DataEmissao_sec_J = Nothing
            Me._QtdePapeis_sec_J = Nothing
            Me._ValorPreco_sec_J = Nothing
            Me._QtdeParcela_sec_J = Nothing
            Me._TxJuros_sec_J = Nothing
            Me._Retroacao_sec_J = Nothing
            Me._DataPrimeiraParcela_sec_J = Nothing
            Me._ValorTarifaAnalise_sec_J = Nothing
            Me._TxAdicional_sec_J = Nothing
            Me._TipoVenc_sec_J = Nothing
            Me._Reajuste_sec_J = Nothing
            Me._Securitizadora_sec_J = Nothing
            Me._EmissorHipotecario_sec_J = Nothing
            Me._Banco_sec_J = Nothing
            Me._UsrCad_sec_J = Nothing
            Me._DataCad_sec_J = Nothing
            Me._Amortizacao_sec_J = Nothing
            Me._DataInicioJuros_sec_J = Nothing
            Me._Agencia_sec_J = Nothing
            Me._Conta_sec_J = Nothing
            Me._TipoJuros_sec_J = Nothing
            Me._DataInicioCorrecao_sec_J = Nothing
            Me._TxJurosAtraso_sec_J = Nothing
            Me._TxMulta_sec_J = Nothing
            Me._TipoFluxoPagamento_sec_J = Nothing
            Me._ItemProc_sec_J = Nothing
            Me._CapPgto_sec_J = Nothing
            Me._CodigoCmf_sec_J = Nothing
            Me._CapContrato_sec_J = Nothing
            Me._HistLancFluxoPGTO_sec_J = Nothing
            Me._HistLancContrato_sec_J = Nothing
            Me._ObraProc_sec_J = Nothing
            Me._CarenciaPrincipal_sec_J = Nothing
            Me._CarenciaJuros_sec_J = Nothing
            ' After this last reset, _tearOff and _joinparameter are untouched, so the clause
            ' stays bound to the same JoinParameter and tear-off.
            Me._CarenciaCorrecao_sec_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joinCond As JoinCondition
            Dim idxCondition As String
            ' With no source clause the key is the bare column name, which differs from the
            ' bracketed alias form the other branch builds for the same column.
            If FromJoinClause Is Nothing Then
                ' Replace strips every "@" in the name, not only a leading one, so "@Num_sec" and
                ' "Num_sec" produce the same key.
                idxCondition = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from the other clause's JoinParameter, so the key records which
                ' joined table the column belongs to. A FromJoinClause must have been constructed
                ' with a JoinParameter, or reading JoinedAlias fails.
                idxCondition = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' On a repeat key the stored condition is returned unchanged. The Operand argument is
            ' then ignored, so a second call asking for a different operand still gets the first
            ' call's operand.
            If Me._joinparameter.JoinConditions.ContainsKey(idxCondition) Then
                ' The indexer read cannot miss here, since ContainsKey has just found the key.
                joinCond = Me._joinparameter.JoinConditions(idxCondition)
            Else
                ' The same idxCondition string serves as the lookup key and as the condition's
                ' first constructor argument. The remaining arguments are fixed here, except
                ' Operand, which defaults to Equal.
                joinCond = New JoinCondition(idxCondition, ColumnParameter, "", Operand, False, Nothing, Nothing )
                ' The new condition is added through the JoinParameter's own AddJoinCondition
                ' rather than written into JoinConditions directly.
                Me._joinparameter.AddJoinCondition(joinCond)
            End If

            Return joinCond
        End Function

#Region "Propriedades das Tabelas Juntas"
        ''' <summary>
        ''' This is the first of the cached column getters. On the first read it fetches the
        ''' column's JoinCondition from the tear-off and keeps it in _Num_sec_J. Later reads return
        ''' that stored object without going back to the tear-off, until ClearJoinConditions sets
        ''' the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property Num_sec() As JoinCondition
            Get
                ' CObj turns the field into an Object, so Is Nothing is a plain reference test on
                ' the stored condition.
                If Not CObj(_Num_sec_J) Is Nothing Then
                    Return _Num_sec_J
                End If
                ' Going through Me.TearOff rather than _tearOff ensures the tear-off exists before
                ' it is used.
                _Num_sec_J = Me.TearOff.Num_sec
                Return _Num_sec_J
            End Get
		End Property
		
        ''' <summary>
        ''' Anexos_sec and the getters after it repeat Num_sec's steps, each with its own field and
        ''' the matching tear-off member.
        ''' </summary>
        Public ReadOnly Property Anexos_sec() As JoinCondition
            Get
                If Not CObj(_Anexos_sec_J) Is Nothing Then
                    Return _Anexos_sec_J
                End If
                _Anexos_sec_J = Me.TearOff.Anexos_sec
                Return _Anexos_sec_J
            End Get
		End Property
		
        Public ReadOnly Property Identificador_sec() As JoinCondition
            Get
                If Not CObj(_Identificador_sec_J) Is Nothing Then
                    Return _Identificador_sec_J
                End If
                _Identificador_sec_J = Me.TearOff.Identificador_sec
                Return _Identificador_sec_J
            End Get
		End Property
		
        Public ReadOnly Property Descricao_sec() As JoinCondition
            Get
                If Not CObj(_Descricao_sec_J) Is Nothing Then
                    Return _Descricao_sec_J
                End If
                _Descricao_sec_J = Me.TearOff.Descricao_sec
                Return _Descricao_sec_J
            End Get
		End Property
		
        Public ReadOnly Property Empresa_sec() As JoinCondition
            Get
                If Not CObj(_Empresa_sec_J) Is Nothing Then
                    Return _Empresa_sec_J
                End If
                _Empresa_sec_J = Me.TearOff.Empresa_sec
                Return _Empresa_sec_J
            End Get
		End Property
		
        Public ReadOnly Property DataEmissao_sec() As JoinCondition
            Get
                If Not CObj(_DataEmissao_sec_J) Is Nothing Then
                    Return _DataEmissao_sec_J
                End If
                _DataEmissao_sec_J = Me.TearOff.DataEmissao_sec
                Return _DataEmissao_sec_J
            End Get
		End Property
		
        Public ReadOnly Property QtdePapeis_sec() As JoinCondition
            Get
                If Not CObj(_QtdePapeis_sec_J) Is Nothing Then
                    Return _QtdePapeis_sec_J
                End If
                _QtdePapeis_sec_J = Me.TearOff.QtdePapeis_sec
                Return _QtdePapeis_sec_J
            End Get
		End Property
		
        Public ReadOnly Property ValorPreco_sec() As JoinCondition
            Get
                If Not CObj(_ValorPreco_sec_J) Is Nothing Then
                    Return _ValorPreco_sec_J
                End If
                _ValorPreco_sec_J = Me.TearOff.ValorPreco_sec
                Return _ValorPreco_sec_J
            End Get
		End Property
		
        Public ReadOnly Property QtdeParcela_sec() As JoinCondition
            Get
                If Not CObj(_QtdeParcela_sec_J) Is Nothing Then
                    Return _QtdeParcela_sec_J
                End If
                _QtdeParcela_sec_J = Me.TearOff.QtdeParcela_sec
                Return _QtdeParcela_sec_J
            End Get
		End Property
		
        Public ReadOnly Property TxJuros_sec() As JoinCondition
            Get
                If Not CObj(_TxJuros_sec_J) Is Nothing Then
                    Return _TxJuros_sec_J
                End If
                _TxJuros_sec_J = Me.TearOff.TxJuros_sec
                Return _TxJuros_sec_J
            End Get
		End Property
		
        ''' <summary>
        ''' Like Num_sec, this getter stores its result in its own field, _Retroacao_sec_J. No two
        ''' properties share a field, so the cached conditions are independent per column.
        ''' </summary>
        Public ReadOnly Property Retroacao_sec() As JoinCondition
            Get
                If Not CObj(_Retroacao_sec_J) Is Nothing Then
                    Return _Retroacao_sec_J
                End If
                _Retroacao_sec_J = Me.TearOff.Retroacao_sec
                Return _Retroacao_sec_J
            End Get
		End Property
		
        Public ReadOnly Property DataPrimeiraParcela_sec() As JoinCondition
            Get
                If Not CObj(_DataPrimeiraParcela_sec_J) Is Nothing Then
                    Return _DataPrimeiraParcela_sec_J
                End If
                _DataPrimeiraParcela_sec_J = Me.TearOff.DataPrimeiraParcela_sec
                Return _DataPrimeiraParcela_sec_J
            End Get
		End Property
		
        Public ReadOnly Property ValorTarifaAnalise_sec() As JoinCondition
            Get
                If Not CObj(_ValorTarifaAnalise_sec_J) Is Nothing Then
                    Return _ValorTarifaAnalise_sec_J
                End If
                _ValorTarifaAnalise_sec_J = Me.TearOff.ValorTarifaAnalise_sec
                Return _ValorTarifaAnalise_sec_J
            End Get
		End Property
		
        Public ReadOnly Property TxAdicional_sec() As JoinCondition
            Get
                If Not CObj(_TxAdicional_sec_J) Is Nothing Then
                    Return _TxAdicional_sec_J
                End If
                _TxAdicional_sec_J = Me.TearOff.TxAdicional_sec
                Return _TxAdicional_sec_J
            End Get
		End Property
		
        Public ReadOnly Property TipoVenc_sec() As JoinCondition
            Get
                If Not CObj(_TipoVenc_sec_J) Is Nothing Then
                    Return _TipoVenc_sec_J
                End If
                _TipoVenc_sec_J = Me.TearOff.TipoVenc_sec
                Return _TipoVenc_sec_J
            End Get
		End Property
		
        ''' <summary>
        ''' Nothing caches an absent result. If the tear-off returned Nothing, the field stays
        ''' Nothing and the next read asks the tear-off again.
        ''' </summary>
        Public ReadOnly Property Reajuste_sec() As JoinCondition
            Get
                If Not CObj(_Reajuste_sec_J) Is Nothing Then
                    Return _Reajuste_sec_J
                End If
                _Reajuste_sec_J = Me.TearOff.Reajuste_sec
                Return _Reajuste_sec_J
            End Get
		End Property
		
        Public ReadOnly Property Securitizadora_sec() As JoinCondition
            Get
                If Not CObj(_Securitizadora_sec_J) Is Nothing Then
                    Return _Securitizadora_sec_J
                End If
                _Securitizadora_sec_J = Me.TearOff.Securitizadora_sec
                Return _Securitizadora_sec_J
            End Get
		End Property
		
        Public ReadOnly Property EmissorHipotecario_sec() As JoinCondition
            Get
                If Not CObj(_EmissorHipotecario_sec_J) Is Nothing Then
                    Return _EmissorHipotecario_sec_J
                End If
                _EmissorHipotecario_sec_J = Me.TearOff.EmissorHipotecario_sec
                Return _EmissorHipotecario_sec_J
            End Get
		End Property
		
        ''' <summary>
        ''' A read after ClearJoinConditions finds _Banco_sec_J at Nothing, so it fetches a fresh
        ''' condition from the tear-off instead of returning the one that was cleared.
        ''' </summary>
        Public ReadOnly Property Banco_sec() As JoinCondition
            Get
                If Not CObj(_Banco_sec_J) Is Nothing Then
                    Return _Banco_sec_J
                End If
                _Banco_sec_J = Me.TearOff.Banco_sec
                Return _Banco_sec_J
            End Get
		End Property
		
        Public ReadOnly Property UsrCad_sec() As JoinCondition
            Get
                If Not CObj(_UsrCad_sec_J) Is Nothing Then
                    Return _UsrCad_sec_J
                End If
                _UsrCad_sec_J = Me.TearOff.UsrCad_sec
                Return _UsrCad_sec_J
            End Get
		End Property
		
        Public ReadOnly Property DataCad_sec() As JoinCondition
            Get
                If Not CObj(_DataCad_sec_J) Is Nothing Then
                    Return _DataCad_sec_J
                End If
                _DataCad_sec_J = Me.TearOff.DataCad_sec
                Return _DataCad_sec_J
            End Get
		End Property
		
        Public ReadOnly Property Amortizacao_sec() As JoinCondition
            Get
                If Not CObj(_Amortizacao_sec_J) Is Nothing Then
                    Return _Amortizacao_sec_J
                End If
                _Amortizacao_sec_J = Me.TearOff.Amortizacao_sec
                Return _Amortizacao_sec_J
            End Get
		End Property
		
        Public ReadOnly Property DataInicioJuros_sec() As JoinCondition
            Get
                If Not CObj(_DataInicioJuros_sec_J) Is Nothing Then
                    Return _DataInicioJuros_sec_J
                End If
                _DataInicioJuros_sec_J = Me.TearOff.DataInicioJuros_sec
                Return _DataInicioJuros_sec_J
            End Get
		End Property
		
        ''' <summary>
        ''' Agencia_sec and the other cached getters never touch JoinConditions directly. Whether a
        ''' condition enters the dictionary depends on the tear-off member they call.
        ''' </summary>
        Public ReadOnly Property Agencia_sec() As JoinCondition
            Get
                If Not CObj(_Agencia_sec_J) Is Nothing Then
                    Return _Agencia_sec_J
                End If
                _Agencia_sec_J = Me.TearOff.Agencia_sec
                Return _Agencia_sec_J
            End Get
		End Property
		
        Public ReadOnly Property Conta_sec() As JoinCondition
            Get
                If Not CObj(_Conta_sec_J) Is Nothing Then
                    Return _Conta_sec_J
                End If
                _Conta_sec_J = Me.TearOff.Conta_sec
                Return _Conta_sec_J
            End Get
		End Property
		
        Public ReadOnly Property TipoJuros_sec() As JoinCondition
            Get
                If Not CObj(_TipoJuros_sec_J) Is Nothing Then
                    Return _TipoJuros_sec_J
                End If
                _TipoJuros_sec_J = Me.TearOff.TipoJuros_sec
                Return _TipoJuros_sec_J
            End Get
		End Property
		
        Public ReadOnly Property DataInicioCorrecao_sec() As JoinCondition
            Get
                If Not CObj(_DataInicioCorrecao_sec_J) Is Nothing Then
                    Return _DataInicioCorrecao_sec_J
                End If
                _DataInicioCorrecao_sec_J = Me.TearOff.DataInicioCorrecao_sec
                Return _DataInicioCorrecao_sec_J
            End Get
		End Property
		
        Public ReadOnly Property TxJurosAtraso_sec() As JoinCondition
            Get
                If Not CObj(_TxJurosAtraso_sec_J) Is Nothing Then
                    Return _TxJurosAtraso_sec_J
                End If
                _TxJurosAtraso_sec_J = Me.TearOff.TxJurosAtraso_sec
                Return _TxJurosAtraso_sec_J
            End Get
		End Property
		
        Public ReadOnly Property TxMulta_sec() As JoinCondition
            Get
                If Not CObj(_TxMulta_sec_J) Is Nothing Then
                    Return _TxMulta_sec_J
                End If
                _TxMulta_sec_J = Me.TearOff.TxMulta_sec
                Return _TxMulta_sec_J
            End Get
		End Property
		
        ''' <summary>
        ''' The same object comes back on every read until a clear, so settings made on it by one
        ''' caller are seen by every later reader of TipoFluxoPagamento_sec.
        ''' </summary>
        Public ReadOnly Property TipoFluxoPagamento_sec() As JoinCondition
            Get
                If Not CObj(_TipoFluxoPagamento_sec_J) Is Nothing Then
                    Return _TipoFluxoPagamento_sec_J
                End If
                _TipoFluxoPagamento_sec_J = Me.TearOff.TipoFluxoPagamento_sec
                Return _TipoFluxoPagamento_sec_J
            End Get
		End Property
		

#End Region

#Region "Tearoff"

        ''' <summary>
        ''' These are per-column caches for the join properties, all starting as Nothing. A
        ''' non-Nothing value means the property has already fetched its condition since
        ''' construction or since the last ClearJoinConditions.
        ''' </summary>
        Private _Num_sec_J As JoinCondition = Nothing
        Private _Anexos_sec_J As JoinCondition = Nothing
        Private _Identificador_sec_J As JoinCondition = Nothing
        Private _Descricao_sec_J As JoinCondition = Nothing
        Private _Empresa_sec_J As JoinCondition = Nothing
        Private _DataEmissao_sec_J As JoinCondition = Nothing
        Private _QtdePapeis_sec_J As JoinCondition = Nothing
        Private _ValorPreco_sec_J As JoinCondition = Nothing
        Private _QtdeParcela_sec_J As JoinCondition = Nothing
        Private _TxJuros_sec_J As JoinCondition = Nothing
        Private _Retroacao_sec_J As JoinCondition = Nothing
        Private _DataPrimeiraParcela_sec_J As JoinCondition = Nothing
        Private _ValorTarifaAnalise_sec_J As JoinCondition = Nothing
        Private _TxAdicional_sec_J As JoinCondition = Nothing
        Private _TipoVenc_sec_J As JoinCondition = Nothing
        Private _Reajuste_sec_J As JoinCondition = Nothing
        Private _Securitizadora_sec_J As JoinCondition = Nothing
        Private _EmissorHipotecario_sec_J As JoinCondition = Nothing
        Private _Banco_sec_J As JoinCondition = Nothing
        Private _UsrCad_sec_J As JoinCondition = Nothing
        Private _DataCad_sec_J As JoinCondition = Nothing
        Private _Amortizacao_sec_J As JoinCondition = Nothing
        Private _DataInicioJuros_sec_J As JoinCondition = Nothing
        Private _Agencia_sec_J As JoinCondition = Nothing
        Private _Conta_sec_J As JoinCondition = Nothing
        Private _TipoJuros_sec_J As JoinCondition = Nothing
        Private _DataInicioCorrecao_sec_J As JoinCondition = Nothing
        Private _TxJurosAtraso_sec_J As JoinCondition = Nothing
        Private _TxMulta_sec_J As JoinCondition = Nothing
        Private _TipoFluxoPagamento_sec_J As JoinCondition = Nothing
        Private _ItemProc_sec_J As JoinCondition = Nothing
        Private _CapPgto_sec_J As JoinCondition = Nothing
        Private _CodigoCmf_sec_J As JoinCondition = Nothing
        Private _CapContrato_sec_J As JoinCondition = Nothing
        Private _HistLancFluxoPGTO_sec_J As JoinCondition = Nothing
        Private _HistLancContrato_sec_J As JoinCondition = Nothing
        Private _ObraProc_sec_J As JoinCondition = Nothing
        Private _CarenciaPrincipal_sec_J As JoinCondition = Nothing
        Private _CarenciaJuros_sec_J As JoinCondition = Nothing
        Private _CarenciaCorrecao_sec_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set only by the constructor. The forwarding members, AddJoinCondition's key lookup and
        ''' the tear-off all work against this one JoinParameter. AddJoinCondition also reads this
        ''' field on the other clause passed to it, which VB allows because Private access is per
        ''' class, not per instance.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Nothing until TearOff is first read, and never reset afterwards, including by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

#End Region	


    End Class
#End Region	


End Class
