' Builds equality filter conditions for the entity's columns and registers them with the entity's
' query, in two layers. Each TearOffWhereParameter property pairs a column name with its entry in
' Parameters, wraps the pair in a WhereParameter with Operand.Equal, and adds it to _entity.Query
' against _entity.QuerySource on every read. The WhereClause properties sit in front of the
' tear-off. Each one stores the first result in its own _W field and returns that object on later
' reads, so a column is registered at most once through them. WhereClauseReset ends a cycle by
' setting the _W fields to Nothing and then flushing the query's conditions, and reads after that
' start a new set. The shared state is the clause's _entity with its Query, plus the _W fields.
#Region "Using statements"

Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

#End Region

Partial Public MustInherit Class _Vendas
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Back-reference to the owning clause. Every property below reaches the entity's
            ''' query through this clause's _entity, so the reference must be set before any
            ''' property is read. The ComVisible(False) attribute on this class keeps it hidden
            ''' from COM clients.
            ''' </summary>
            Private _clause As _Vendas.WhereClause

            ''' <summary>
            ''' The clause passed here receives every condition this object builds. Nothing is
            ''' not rejected at this point; the first property read would then fail with a
            ''' NullReferenceException when it reaches _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As _Vendas.WhereClause)
                ' The clause is kept by reference, and its _entity is looked up again on every
                ' property read. Each condition therefore goes to the query the entity holds at
                ' the moment of the read, not the one it held when this tear-off was built.
                _clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the cached properties on WhereClause, a tear-off property builds a new
            ''' equality condition and adds it to the query on every read. Reading Empresa_ven
            ''' twice adds two conditions for that column. Callers that want one condition per
            ''' column should go through the WhereClause property, which reads the tear-off once
            ''' and keeps the result.
            ''' </summary>
            Public ReadOnly Property Empresa_ven() As WhereParameter
                Get
                    ' The string literal names the column, and Parameters.Empresa_ven is the
                    ' parameter paired with it. The two must refer to the same column, or the
                    ' condition pairs one column's name with another column's parameter.
                    Dim where As WhereParameter = New WhereParameter("Empresa_ven", Parameters.Empresa_ven, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so reading the property changes
                    ' the query even when the caller only means to inspect the value. Nothing
                    ' here checks whether a condition for this column is already registered.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets the same instance that was just handed to
                    ' AddWhereParemeter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This follows the same pattern as Empresa_ven: each read builds and registers a
            ''' new condition.
            ''' </summary>
            Public ReadOnly Property Obra_Ven() As WhereParameter
                Get
                    ' Obra_Ven builds its condition from the same three pieces as Empresa_ven: the
                    ' literal column name, the matching entry in Parameters, and Operand.Equal.
                    ' Every tear-off property in this class uses Operand.Equal.
                    Dim where As WhereParameter = New WhereParameter("Obra_Ven", Parameters.Obra_Ven, WhereParameter.Operand.Equal)
                    ' Registration comes before the Return, so no caller holds an Obra_Ven
                    ' condition from this getter that was not first passed to the query. If
                    ' AddWhereParemeter throws, the caller gets the exception and no condition
                    ' object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returning the condition lets the caller keep it. The WhereClause properties
                    ' below store such a result in their _W field, so their later reads skip the
                    ' tear-off getter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading Empresa_ven, Obra_Ven and Num_Ven in turn adds three separate
            ''' conditions. How they are combined is up to the query, not this class.
            ''' </summary>
            Public ReadOnly Property Num_Ven() As WhereParameter
                Get
                    ' Worked case: a loop that reads Num_Ven three times from the tear-off builds
                    ' three separate WhereParameter objects. Each carries the column name Num_Ven
                    ' and is built from its own read of Parameters.Num_Ven.
                    Dim where As WhereParameter = New WhereParameter("Num_Ven", Parameters.Num_Ven, WhereParameter.Operand.Equal)
                    ' Each of those three reads reaches this call, so the query receives three
                    ' conditions for Num_Ven. Reading a cached WhereClause property in the same
                    ' loop would register just one.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Contrato_Ven and every tear-off property after it repeat the Empresa_ven pattern
            ''' line for line. Only the column name literal and the Parameters member change from
            ''' one property to the next.
            ''' </summary>
            Public ReadOnly Property Contrato_Ven() As WhereParameter
                Get
                    ' The column name is plain text, so the compiler does not check it against
                    ' Parameters.Contrato_Ven. A typo in either the literal or the member choice
                    ' is not caught at compile time, and the mismatch reaches the query.
                    Dim where As WhereParameter = New WhereParameter("Contrato_Ven", Parameters.Contrato_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Vendedor_Ven() As WhereParameter
                Get
                    ' Because this getter adds a condition as a side effect, any code that merely
                    ' evaluates Vendedor_Ven also registers a condition. That includes a debugger
                    ' evaluating the property.
                    Dim where As WhereParameter = New WhereParameter("Vendedor_Ven", Parameters.Vendedor_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cliente_Ven() As WhereParameter
                Get
                    ' Reading Cliente_Ven once early and again later leaves two Cliente_Ven
                    ' entries among the query's conditions until WhereClauseReset flushes them.
                    Dim where As WhereParameter = New WhereParameter("Cliente_Ven", Parameters.Cliente_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTot_Ven() As WhereParameter
                Get
                    ' ValorTot_Ven uses Operand.Equal like the rest, so the condition built here
                    ' compares the column against a single value.
                    Dim where As WhereParameter = New WhereParameter("ValorTot_Ven", Parameters.ValorTot_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Juros_Ven() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Juros_Ven", Parameters.Juros_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Multa_Ven() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Multa_Ven", Parameters.Multa_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desconto_Ven() As WhereParameter
                Get
                    ' Juros_Ven, Multa_Ven and Desconto_Ven are independent of each other. Reading
                    ' all three makes three AddWhereParemeter calls, in the order the getters run,
                    ' one per column.
                    Dim where As WhereParameter = New WhereParameter("Desconto_Ven", Parameters.Desconto_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property User_Ven() As WhereParameter
                Get
                    ' The suffix casing differs between columns (Empresa_ven, Obra_Ven, User_Ven).
                    ' Inside each property, the literal and the Parameters member must be kept
                    ' exactly as they stand as a pair.
                    Dim where As WhereParameter = New WhereParameter("User_Ven", Parameters.User_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_Ven() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IntExt_Ven", Parameters.IntExt_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_Ven() As WhereParameter
                Get
                    ' Data_Ven is also compared with Operand.Equal, so the date condition built
                    ' here matches one value rather than a span.
                    Dim where As WhereParameter = New WhereParameter("Data_Ven", Parameters.Data_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Ven() As WhereParameter
                Get
                    ' Status_Ven and UserStatus_Ven are separate columns with separate getters.
                    ' Reading one never registers a condition for the other.
                    Dim where As WhereParameter = New WhereParameter("Status_Ven", Parameters.Status_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UserStatus_Ven() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UserStatus_Ven", Parameters.UserStatus_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acrescimo_Ven() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Acrescimo_Ven", Parameters.Acrescimo_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PlanoIndexador_Ven() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PlanoIndexador_Ven", Parameters.PlanoIndexador_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property JurContrato_ven() As WhereParameter
                Get
                    ' JurContrato_ven keeps the lowercase suffix in both the literal and the
                    ' Parameters member, so the two still name the same column.
                    Dim where As WhereParameter = New WhereParameter("JurContrato_ven", Parameters.JurContrato_ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Adiantamento_ven() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Adiantamento_ven", Parameters.Adiantamento_ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusEscritura_Ven() As WhereParameter
                Get
                    ' StatusEscritura_Ven is the last tear-off property in this class.
                    ' WhereClauseReset clears _StatusEscritura_Ven_W along with the other fields
                    ' named after these tear-off columns.
                    Dim where As WhereParameter = New WhereParameter("StatusEscritura_Ven", Parameters.StatusEscritura_Ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class
#End Region

        ''' <summary>
        ''' This is the cached form of the column condition. The first read fetches
        ''' TearOff.DataCad_Ven, which builds the condition and adds it to the query. Later
        ''' reads return the stored object and add nothing. Through this property the query
        ''' therefore gets at most one condition for the column between resets, however often
        ''' the property is read.
        ''' </summary>
        Public ReadOnly Property DataCad_Ven() As WhereParameter
            Get
                ' Nothing means no condition for this column has been taken since construction
                ' or the last WhereClauseReset. This check is the only thing that stops
                ' repeated reads from registering duplicates.
                If _DataCad_Ven_W Is Nothing Then
                    ' This read is the step that registers the condition with the query. It
                    ' runs only while the field is Nothing.
                    _DataCad_Ven_W = TearOff.DataCad_Ven
                End If
                ' Every read after the first returns this same instance until WhereClauseReset
                ' clears the field.
                Return _DataCad_Ven_W
            End Get
        End Property

        ''' <summary>
        ''' The caching works as in DataCad_Ven. The first read registers the condition and
        ''' later reads reuse it.
        ''' </summary>
        Public ReadOnly Property AlmoxCentral_Ven() As WhereParameter
            Get
                ' Worked case: read AlmoxCentral_Ven, call WhereClauseReset, then read it again.
                ' The first read registers condition A. The reset sets the field to Nothing and
                ' flushes A. The second read finds Nothing and registers a new condition B, so the
                ' query ends with B only.
                If _AlmoxCentral_Ven_W Is Nothing Then
                    ' The field is assigned only after the tear-off getter returns. If that getter
                    ' throws, the field stays Nothing and the next read calls the tear-off again.
                    _AlmoxCentral_Ven_W = TearOff.AlmoxCentral_Ven
                End If
                ' Every caller gets the stored instance. Two pieces of code reading this property
                ' between resets therefore share one condition object rather than each getting its
                ' own.
                Return _AlmoxCentral_Ven_W
            End Get
        End Property

        Public ReadOnly Property ObraFiscal_Ven() As WhereParameter
            Get
                ' ObraFiscal_Ven is cached in its own field. Whether _AlmoxCentral_Ven_W or any
                ' other field is set has no effect on this check.
                If _ObraFiscal_Ven_W Is Nothing Then
                    _ObraFiscal_Ven_W = TearOff.ObraFiscal_Ven
                End If
                Return _ObraFiscal_Ven_W
            End Get
        End Property

        Public ReadOnly Property TipoVenda_Ven() As WhereParameter
            Get
                ' Worked case: reading TipoVenda_Ven ten times between resets calls
                ' TearOff.TipoVenda_Ven once and returns that one object ten times. The query
                ' gains a single condition.
                If _TipoVenda_Ven_W Is Nothing Then
                    _TipoVenda_Ven_W = TearOff.TipoVenda_Ven
                End If
                Return _TipoVenda_Ven_W
            End Get
        End Property

        Public ReadOnly Property DiaRepasse_Ven() As WhereParameter
            Get
                If _DiaRepasse_Ven_W Is Nothing Then
                    _DiaRepasse_Ven_W = TearOff.DiaRepasse_Ven
                End If
                Return _DiaRepasse_Ven_W
            End Get
        End Property

        Public ReadOnly Property ValProvisaoCurto_Ven() As WhereParameter
            Get
                ' ValProvisaoCurto_Ven and ValProvisaoLongo_Ven each keep their own field. Reading
                ' both registers two conditions, one per column, and reading either again
                ' registers nothing more.
                If _ValProvisaoCurto_Ven_W Is Nothing Then
                    _ValProvisaoCurto_Ven_W = TearOff.ValProvisaoCurto_Ven
                End If
                Return _ValProvisaoCurto_Ven_W
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongo_Ven() As WhereParameter
            Get
                If _ValProvisaoLongo_Ven_W Is Nothing Then
                    _ValProvisaoLongo_Ven_W = TearOff.ValProvisaoLongo_Ven
                End If
                Return _ValProvisaoLongo_Ven_W
            End Get
        End Property

        Public ReadOnly Property CapProvisaoCurto_Ven() As WhereParameter
            Get
                If _CapProvisaoCurto_Ven_W Is Nothing Then
                    _CapProvisaoCurto_Ven_W = TearOff.CapProvisaoCurto_Ven
                End If
                Return _CapProvisaoCurto_Ven_W
            End Get
        End Property

        Public ReadOnly Property CapProvisaoLongo_Ven() As WhereParameter
            Get
                If _CapProvisaoLongo_Ven_W Is Nothing Then
                    _CapProvisaoLongo_Ven_W = TearOff.CapProvisaoLongo_Ven
                End If
                Return _CapProvisaoLongo_Ven_W
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_ven() As WhereParameter
            Get
                ' The test is on this property's field alone. After a reset it is Nothing again,
                ' even if the caller still holds the object returned before the reset.
                If _CarenciaAtrasoCorrecao_ven_W Is Nothing Then
                    _CarenciaAtrasoCorrecao_ven_W = TearOff.CarenciaAtrasoCorrecao_ven
                End If
                Return _CarenciaAtrasoCorrecao_ven_W
            End Get
        End Property

        Public ReadOnly Property AntecipaCorrecao_ven() As WhereParameter
            Get
                If _AntecipaCorrecao_ven_W Is Nothing Then
                    _AntecipaCorrecao_ven_W = TearOff.AntecipaCorrecao_ven
                End If
                Return _AntecipaCorrecao_ven_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosRecPosChave_ven() As WhereParameter
            Get
                If _CobrarJurosRecPosChave_ven_W Is Nothing Then
                    _CobrarJurosRecPosChave_ven_W = TearOff.CobrarJurosRecPosChave_ven
                End If
                Return _CobrarJurosRecPosChave_ven_W
            End Get
        End Property

        ''' <summary>
        ''' DataIniContrato_Ven and DataFimContrato_Ven are cached independently. Reading one
        ''' registers only its own condition.
        ''' </summary>
        Public ReadOnly Property DataIniContrato_Ven() As WhereParameter
            Get
                If _DataIniContrato_Ven_W Is Nothing Then
                    ' DataIniContrato_Ven is read from the tear-off only while its own field is
                    ' empty. Reading DataFimContrato_Ven afterwards makes its own separate
                    ' tear-off call.
                    _DataIniContrato_Ven_W = TearOff.DataIniContrato_Ven
                End If
                Return _DataIniContrato_Ven_W
            End Get
        End Property

        Public ReadOnly Property DataFimContrato_Ven() As WhereParameter
            Get
                If _DataFimContrato_Ven_W Is Nothing Then
                    _DataFimContrato_Ven_W = TearOff.DataFimContrato_Ven
                End If
                Return _DataFimContrato_Ven_W
            End Get
        End Property

        Public ReadOnly Property TipoFianca_ven() As WhereParameter
            Get
                ' TipoFianca_ven through ValFianca_ven form a run of six properties with the same
                ' shape. Each needs its own line in WhereClauseReset, and all six are listed there
                ' in the same order.
                If _TipoFianca_ven_W Is Nothing Then
                    _TipoFianca_ven_W = TearOff.TipoFianca_ven
                End If
                Return _TipoFianca_ven_W
            End Get
        End Property

        Public ReadOnly Property Txt1Fianca_ven() As WhereParameter
            Get
                If _Txt1Fianca_ven_W Is Nothing Then
                    _Txt1Fianca_ven_W = TearOff.Txt1Fianca_ven
                End If
                Return _Txt1Fianca_ven_W
            End Get
        End Property

        Public ReadOnly Property Txt2Fianca_ven() As WhereParameter
            Get
                If _Txt2Fianca_ven_W Is Nothing Then
                    _Txt2Fianca_ven_W = TearOff.Txt2Fianca_ven
                End If
                Return _Txt2Fianca_ven_W
            End Get
        End Property

        Public ReadOnly Property Txt3Fianca_ven() As WhereParameter
            Get
                If _Txt3Fianca_ven_W Is Nothing Then
                    _Txt3Fianca_ven_W = TearOff.Txt3Fianca_ven
                End If
                Return _Txt3Fianca_ven_W
            End Get
        End Property

        Public ReadOnly Property DataFianca_ven() As WhereParameter
            Get
                If _DataFianca_ven_W Is Nothing Then
                    _DataFianca_ven_W = TearOff.DataFianca_ven
                End If
                Return _DataFianca_ven_W
            End Get
        End Property

        Public ReadOnly Property ValFianca_ven() As WhereParameter
            Get
                If _ValFianca_ven_W Is Nothing Then
                    _ValFianca_ven_W = TearOff.ValFianca_ven
                End If
                Return _ValFianca_ven_W
            End Get
        End Property

        Public ReadOnly Property NomeSegIncendio_ven() As WhereParameter
            Get
                ' NomeSegIncendio_ven through DataVencSegIncendio_ven are four more cached
                ' properties. They are cleared at four consecutive lines of WhereClauseReset.
                If _NomeSegIncendio_ven_W Is Nothing Then
                    _NomeSegIncendio_ven_W = TearOff.NomeSegIncendio_ven
                End If
                Return _NomeSegIncendio_ven_W
            End Get
        End Property

        Public ReadOnly Property ApoliceSegIncendio_ven() As WhereParameter
            Get
                If _ApoliceSegIncendio_ven_W Is Nothing Then
                    _ApoliceSegIncendio_ven_W = TearOff.ApoliceSegIncendio_ven
                End If
                Return _ApoliceSegIncendio_ven_W
            End Get
        End Property

        Public ReadOnly Property ValSegIncendio_ven() As WhereParameter
            Get
                If _ValSegIncendio_ven_W Is Nothing Then
                    _ValSegIncendio_ven_W = TearOff.ValSegIncendio_ven
                End If
                Return _ValSegIncendio_ven_W
            End Get
        End Property

        Public ReadOnly Property DataVencSegIncendio_ven() As WhereParameter
            Get
                If _DataVencSegIncendio_ven_W Is Nothing Then
                    _DataVencSegIncendio_ven_W = TearOff.DataVencSegIncendio_ven
                End If
                Return _DataVencSegIncendio_ven_W
            End Get
        End Property

        Public ReadOnly Property MultaFracionada_ven() As WhereParameter
            Get
                If _MultaFracionada_ven_W Is Nothing Then
                    _MultaFracionada_ven_W = TearOff.MultaFracionada_ven
                End If
                Return _MultaFracionada_ven_W
            End Get
        End Property

        Public ReadOnly Property AntecipaJurosLinear_ven() As WhereParameter
            Get
                If _AntecipaJurosLinear_ven_W Is Nothing Then
                    _AntecipaJurosLinear_ven_W = TearOff.AntecipaJurosLinear_ven
                End If
                Return _AntecipaJurosLinear_ven_W
            End Get
        End Property

        Public ReadOnly Property ValDescontoImposto_ven() As WhereParameter
            Get
                If _ValDescontoImposto_ven_W Is Nothing Then
                    _ValDescontoImposto_ven_W = TearOff.ValDescontoImposto_ven
                End If
                Return _ValDescontoImposto_ven_W
            End Get
        End Property

        Public ReadOnly Property PeriodoMesReajuste_ven() As WhereParameter
            Get
                If _PeriodoMesReajuste_ven_W Is Nothing Then
                    _PeriodoMesReajuste_ven_W = TearOff.PeriodoMesReajuste_ven
                End If
                Return _PeriodoMesReajuste_ven_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_ven() As WhereParameter
            Get
                ' HistLanc_ven, HistLancRec_ven, HistLancJurosCorrecao_ven and
                ' HistLancBaixaProvisao_ven share a prefix but are distinct columns. Each has its
                ' own field and registers its own condition.
                If _HistLanc_ven_W Is Nothing Then
                    _HistLanc_ven_W = TearOff.HistLanc_ven
                End If
                Return _HistLanc_ven_W
            End Get
        End Property

        Public ReadOnly Property HistLancRec_ven() As WhereParameter
            Get
                If _HistLancRec_ven_W Is Nothing Then
                    _HistLancRec_ven_W = TearOff.HistLancRec_ven
                End If
                Return _HistLancRec_ven_W
            End Get
        End Property

        Public ReadOnly Property HistLancJurosCorrecao_ven() As WhereParameter
            Get
                If _HistLancJurosCorrecao_ven_W Is Nothing Then
                    _HistLancJurosCorrecao_ven_W = TearOff.HistLancJurosCorrecao_ven
                End If
                Return _HistLancJurosCorrecao_ven_W
            End Get
        End Property

        Public ReadOnly Property ZerarCorrecaoNegativa_ven() As WhereParameter
            Get
                If _ZerarCorrecaoNegativa_ven_W Is Nothing Then
                    _ZerarCorrecaoNegativa_ven_W = TearOff.ZerarCorrecaoNegativa_ven
                End If
                Return _ZerarCorrecaoNegativa_ven_W
            End Get
        End Property

        Public ReadOnly Property JuroAtrasoMensal_ven() As WhereParameter
            Get
                If _JuroAtrasoMensal_ven_W Is Nothing Then
                    _JuroAtrasoMensal_ven_W = TearOff.JuroAtrasoMensal_ven
                End If
                Return _JuroAtrasoMensal_ven_W
            End Get
        End Property

        Public ReadOnly Property CorrecaoCrescente_ven() As WhereParameter
            Get
                If _CorrecaoCrescente_ven_W Is Nothing Then
                    _CorrecaoCrescente_ven_W = TearOff.CorrecaoCrescente_ven
                End If
                Return _CorrecaoCrescente_ven_W
            End Get
        End Property

        Public ReadOnly Property SPEDPisCofins_ven() As WhereParameter
            Get
                If _SPEDPisCofins_ven_W Is Nothing Then
                    _SPEDPisCofins_ven_W = TearOff.SPEDPisCofins_ven
                End If
                Return _SPEDPisCofins_ven_W
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtrasoPerson_ven() As WhereParameter
            Get
                If _CorrecaoAtrasoPerson_ven_W Is Nothing Then
                    _CorrecaoAtrasoPerson_ven_W = TearOff.CorrecaoAtrasoPerson_ven
                End If
                Return _CorrecaoAtrasoPerson_ven_W
            End Get
        End Property

        Public ReadOnly Property ContratoCEF_ven() As WhereParameter
            Get
                If _ContratoCEF_ven_W Is Nothing Then
                    _ContratoCEF_ven_W = TearOff.ContratoCEF_ven
                End If
                Return _ContratoCEF_ven_W
            End Get
        End Property

        Public ReadOnly Property Atividade_ven() As WhereParameter
            Get
                If _Atividade_ven_W Is Nothing Then
                    _Atividade_ven_W = TearOff.Atividade_ven
                End If
                Return _Atividade_ven_W
            End Get
        End Property

        Public ReadOnly Property ValProvisaoCurtoBaixa_ven() As WhereParameter
            Get
                ' ValProvisaoCurtoBaixa_ven and the three properties after it cache the same way.
                ' None of them shares a field with ValProvisaoCurto_Ven or ValProvisaoLongo_Ven,
                ' so reading one never suppresses another.
                If _ValProvisaoCurtoBaixa_ven_W Is Nothing Then
                    _ValProvisaoCurtoBaixa_ven_W = TearOff.ValProvisaoCurtoBaixa_ven
                End If
                Return _ValProvisaoCurtoBaixa_ven_W
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongoBaixa_ven() As WhereParameter
            Get
                If _ValProvisaoLongoBaixa_ven_W Is Nothing Then
                    _ValProvisaoLongoBaixa_ven_W = TearOff.ValProvisaoLongoBaixa_ven
                End If
                Return _ValProvisaoLongoBaixa_ven_W
            End Get
        End Property

        Public ReadOnly Property ValProvisaoCurtoCessao_ven() As WhereParameter
            Get
                If _ValProvisaoCurtoCessao_ven_W Is Nothing Then
                    _ValProvisaoCurtoCessao_ven_W = TearOff.ValProvisaoCurtoCessao_ven
                End If
                Return _ValProvisaoCurtoCessao_ven_W
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongoCessao_ven() As WhereParameter
            Get
                If _ValProvisaoLongoCessao_ven_W Is Nothing Then
                    _ValProvisaoLongoCessao_ven_W = TearOff.ValProvisaoLongoCessao_ven
                End If
                Return _ValProvisaoLongoCessao_ven_W
            End Get
        End Property

        Public ReadOnly Property CapProvisaoCurtoBaixa_ven() As WhereParameter
            Get
                If _CapProvisaoCurtoBaixa_ven_W Is Nothing Then
                    _CapProvisaoCurtoBaixa_ven_W = TearOff.CapProvisaoCurtoBaixa_ven
                End If
                Return _CapProvisaoCurtoBaixa_ven_W
            End Get
        End Property

        Public ReadOnly Property CapProvisaoLongoBaixa_ven() As WhereParameter
            Get
                If _CapProvisaoLongoBaixa_ven_W Is Nothing Then
                    _CapProvisaoLongoBaixa_ven_W = TearOff.CapProvisaoLongoBaixa_ven
                End If
                Return _CapProvisaoLongoBaixa_ven_W
            End Get
        End Property

        Public ReadOnly Property HistLancBaixaProvisao_ven() As WhereParameter
            Get
                If _HistLancBaixaProvisao_ven_W Is Nothing Then
                    _HistLancBaixaProvisao_ven_W = TearOff.HistLancBaixaProvisao_ven
                End If
                Return _HistLancBaixaProvisao_ven_W
            End Get
        End Property

        Public ReadOnly Property Validador_ven() As WhereParameter
            Get
                ' Validador_ven is handled like every other cached column: the tear-off is
                ' consulted once per reset cycle, and repeated reads are free of side effects on
                ' the query.
                If _Validador_ven_W Is Nothing Then
                    _Validador_ven_W = TearOff.Validador_ven
                End If
                Return _Validador_ven_W
            End Get
        End Property

        Public ReadOnly Property JurosAnual_ven() As WhereParameter
            Get
                If _JurosAnual_ven_W Is Nothing Then
                    _JurosAnual_ven_W = TearOff.JurosAnual_ven
                End If
                Return _JurosAnual_ven_W
            End Get
        End Property

        Public ReadOnly Property PeriodoMesJuros_ven() As WhereParameter
            Get
                If _PeriodoMesJuros_ven_W Is Nothing Then
                    _PeriodoMesJuros_ven_W = TearOff.PeriodoMesJuros_ven
                End If
                Return _PeriodoMesJuros_ven_W
            End Get
        End Property

        Public ReadOnly Property ValPrestServico_ven() As WhereParameter
            Get
                If _ValPrestServico_ven_W Is Nothing Then
                    _ValPrestServico_ven_W = TearOff.ValPrestServico_ven
                End If
                Return _ValPrestServico_ven_W
            End Get
        End Property

        Public ReadOnly Property AnteciparCorrecaoProxPer_ven() As WhereParameter
            Get
                If _AnteciparCorrecaoProxPer_ven_W Is Nothing Then
                    _AnteciparCorrecaoProxPer_ven_W = TearOff.AnteciparCorrecaoProxPer_ven
                End If
                Return _AnteciparCorrecaoProxPer_ven_W
            End Get
        End Property

        Public ReadOnly Property RET_ven() As WhereParameter
            Get
                ' RET_ven and NumRet_ven are cached independently. Reading NumRet_ven neither
                ' registers RET_ven nor fills _RET_ven_W.
                If _RET_ven_W Is Nothing Then
                    _RET_ven_W = TearOff.RET_ven
                End If
                Return _RET_ven_W
            End Get
        End Property

        Public ReadOnly Property NumRet_ven() As WhereParameter
            Get
                If _NumRet_ven_W Is Nothing Then
                    _NumRet_ven_W = TearOff.NumRet_ven
                End If
                Return _NumRet_ven_W
            End Get
        End Property

        Public ReadOnly Property NumCsf_ven() As WhereParameter
            Get
                If _NumCsf_ven_W Is Nothing Then
                    _NumCsf_ven_W = TearOff.NumCsf_ven
                End If
                Return _NumCsf_ven_W
            End Get
        End Property

        Public ReadOnly Property UtilizarDescUltimaParc_ven() As WhereParameter
            Get
                ' UtilizarDescUltimaParc_ven is the last cached property in this clause, and its
                ' field is the last one WhereClauseReset clears before the flush.
                If _UtilizarDescUltimaParc_ven_W Is Nothing Then
                    _UtilizarDescUltimaParc_ven_W = TearOff.UtilizarDescUltimaParc_ven
                End If
                Return _UtilizarDescUltimaParc_ven_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached condition field, then flushes the query's pending conditions.
        ''' Both halves are needed. If the query were flushed but the fields were left set, the
        ''' next read of a property would return the old object without adding it back to the
        ''' emptied query, and that column would go unfiltered. If the fields were cleared but
        ''' the query was not flushed, the old conditions would stay in the query, and the next
        ''' reads would add a second copy beside them.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every _W field behind a cached property must be listed here. A field left off
            ' this list survives the reset, and after the flush its property keeps returning
            ' the old object, so its condition is never registered again. When a column
            ' property is added to the clause, add its field here as well.
            _Empresa_ven_W = Nothing
            ' Setting a field to Nothing does not change the condition object itself. Code still
            ' holding that object keeps its reference, but after the flush below, the object is no
            ' longer among the query's pending conditions.
            _Obra_Ven_W = Nothing
            _Num_Ven_W = Nothing
            _Contrato_Ven_W = Nothing
            _Vendedor_Ven_W = Nothing
            _Cliente_Ven_W = Nothing
            _ValorTot_Ven_W = Nothing
            _Juros_Ven_W = Nothing
            _Multa_Ven_W = Nothing
            _Desconto_Ven_W = Nothing
            _User_Ven_W = Nothing
            _IntExt_Ven_W = Nothing
            _Data_Ven_W = Nothing
            _Status_Ven_W = Nothing
            _UserStatus_Ven_W = Nothing
            _Acrescimo_Ven_W = Nothing
            _PlanoIndexador_Ven_W = Nothing
            _JurContrato_ven_W = Nothing
            _Adiantamento_ven_W = Nothing
            _StatusEscritura_Ven_W = Nothing
            ' _StatusCobranca_Ven_W through _CobrarTaxaBol_Ven_W are cleared in the same way. The
            ' order of these lines carries no meaning, since each is an independent assignment;
            ' what matters is that all of them run before the flush.
            _StatusCobranca_Ven_W = Nothing
            _VlrCorretagem_Ven_W = Nothing
            _VlrLiberarCorretor_Ven_W = Nothing
            _ReajusteAnual_Ven_W = Nothing
            _GerarResiduo_Ven_W = Nothing
            _CarenciaAtraso_Ven_W = Nothing
            _RetroagirIdx_Ven_W = Nothing
            _DataBaseResiduo_Ven_W = Nothing
            _CorrecaoAtr_Ven_W = Nothing
            _CorrecaoProRata_Ven_W = Nothing
            _Anexos_ven_W = Nothing
            _DataCessao_Ven_W = Nothing
            _DataCancel_Ven_W = Nothing
            _CodDvg_Ven_W = Nothing
            _NumFin_Ven_W = Nothing
            _AniversarioContr_Ven_W = Nothing
            ' This ends the first group of fields. The second group, starting at _DataCad_Ven_W,
            ' lists the cached properties above in the same order they are declared, which makes a
            ' missing entry easier to spot.
            _CobrarTaxaBol_Ven_W = Nothing
            ' Each field set to Nothing is rebuilt on its next read, and that read also
            ' registers a fresh condition with the query.
            _DataCad_Ven_W = Nothing
            _AlmoxCentral_Ven_W = Nothing
            _ObraFiscal_Ven_W = Nothing
            _TipoVenda_Ven_W = Nothing
            _DiaRepasse_Ven_W = Nothing
            _ValProvisaoCurto_Ven_W = Nothing
            _ValProvisaoLongo_Ven_W = Nothing
            _CapProvisaoCurto_Ven_W = Nothing
            _CapProvisaoLongo_Ven_W = Nothing
            _CarenciaAtrasoCorrecao_ven_W = Nothing
            _AntecipaCorrecao_ven_W = Nothing
            _CobrarJurosRecPosChave_ven_W = Nothing
            ' _DataIniContrato_Ven_W and _DataFimContrato_Ven_W are cleared together here, even
            ' though their properties cache independently. Every reset therefore drops both.
            _DataIniContrato_Ven_W = Nothing
            _DataFimContrato_Ven_W = Nothing
            _TipoFianca_ven_W = Nothing
            _Txt1Fianca_ven_W = Nothing
            _Txt2Fianca_ven_W = Nothing
            _Txt3Fianca_ven_W = Nothing
            _DataFianca_ven_W = Nothing
            _ValFianca_ven_W = Nothing
            _NomeSegIncendio_ven_W = Nothing
            _ApoliceSegIncendio_ven_W = Nothing
            _ValSegIncendio_ven_W = Nothing
            _DataVencSegIncendio_ven_W = Nothing
            _MultaFracionada_ven_W = Nothing
            _AntecipaJurosLinear_ven_W = Nothing
            _ValDescontoImposto_ven_W = Nothing
            _PeriodoMesReajuste_ven_W = Nothing
            ' The HistLanc fields are cleared one per column. Clearing _HistLanc_ven_W alone would
            ' leave the other three returning their old objects.
            _HistLanc_ven_W = Nothing
            _HistLancRec_ven_W = Nothing
            _HistLancJurosCorrecao_ven_W = Nothing
            _ZerarCorrecaoNegativa_ven_W = Nothing
            _JuroAtrasoMensal_ven_W = Nothing
            _CorrecaoCrescente_ven_W = Nothing
            _SPEDPisCofins_ven_W = Nothing
            _CorrecaoAtrasoPerson_ven_W = Nothing
            _ContratoCEF_ven_W = Nothing
            _Atividade_ven_W = Nothing
            _ValProvisaoCurtoBaixa_ven_W = Nothing
            _ValProvisaoLongoBaixa_ven_W = Nothing
            _ValProvisaoCurtoCessao_ven_W = Nothing
            _ValProvisaoLongoCessao_ven_W = Nothing
            _CapProvisaoCurtoBaixa_ven_W = Nothing
            _CapProvisaoLongoBaixa_ven_W = Nothing
            _HistLancBaixaProvisao_ven_W = Nothing
            _Validador_ven_W = Nothing
            _JurosAnual_ven_W = Nothing
            _PeriodoMesJuros_ven_W = Nothing
            _ValPrestServico_ven_W = Nothing
            _AnteciparCorrecaoProxPer_ven_W = Nothing
            _RET_ven_W = Nothing
            _NumRet_ven_W = Nothing
            _NumCsf_ven_W = Nothing
            ' Worked case for the whole reset: with DataCad_Ven and RET_ven each read once, the
            ' query holds two conditions and two fields are set. After this line both fields are
            ' Nothing, and after the flush the query holds none, so the next reads of those
            ' properties register two new conditions.
            _UtilizarDescUltimaParc_ven_W = Nothing
            ' The flush runs after all fields are cleared, so once this call returns, the
            ' query's pending conditions and the cache are both empty, and the next property
            ' read starts a new set. Calling the reset when no property was read leaves the
            ' fields unchanged, since they are already Nothing.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class
#End Region

End Class
