' Builds aggregate (summary) parameters and join conditions for queries on this entity. The
' aggregate side has two layers. TearOffAggregateParameter creates a new AggregateParameter on
' every property read and registers it with the entity's query. AggregateClause caches the first
' one per column, so each column is added to the query at most once until AggregateClauseReset
' clears both the caches and the query. JoinClause wraps one JoinParameter in the same way: its
' column properties cache JoinConditions from TearOffJoinParameter. AddJoinCondition keys
' conditions by column text, so asking twice for the same column returns the existing condition.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ApuracaoIRPJCSLL
    Inherits SqlClientEntity
    Partial Public Class AggregateClause
#Region "AggregateParameter TearOff's"

        ''' <summary>
        ''' The first read gets the parameter from TearOff, which also registers it with the
        ''' entity's query. Later reads return the cached instance, so the column is aggregated once
        ''' rather than once per access.
        ''' </summary>
        Public ReadOnly Property CapIRRFRetido_aic() As AggregateParameter
            Get
                ' This null check is the only thing that stops repeated reads from adding
                ' duplicate aggregate parameters to the query. It is reset to Nothing by
                ' AggregateClauseReset.
                If _CapIRRFRetido_aic_W Is Nothing Then
                    ' The TearOff getter has a side effect: it calls AddAggregateParameter.
                    ' Assigning its result here is what ties the cached field to the parameter now
                    ' held by the query.
                    _CapIRRFRetido_aic_W = TearOff.CapIRRFRetido_aic
                End If
                Return _CapIRRFRetido_aic_W
            End Get
        End Property
        ''' <summary>
        ''' Same create-once pattern as CapIRRFRetido_aic. Reading this twice before a reset returns
        ''' one AggregateParameter, and only one entry is added to the query.
        ''' </summary>
        Public ReadOnly Property CapIRPJTotal_aic() As AggregateParameter
            Get
                If _CapIRPJTotal_aic_W Is Nothing Then
                    _CapIRPJTotal_aic_W = TearOff.CapIRPJTotal_aic
                End If
                Return _CapIRPJTotal_aic_W
            End Get
        End Property
        ''' <summary>
        ''' Lazily created and cached. Settings applied to the returned parameter, such as its
        ''' aggregate function, persist on the single instance the query holds.
        ''' </summary>
        Public ReadOnly Property CapIRPJCredito_aic() As AggregateParameter
            Get
                If _CapIRPJCredito_aic_W Is Nothing Then
                    _CapIRPJCredito_aic_W = TearOff.CapIRPJCredito_aic
                End If
                Return _CapIRPJCredito_aic_W
            End Get
        End Property
        ''' <summary>
        ''' The cache lives in _CapCSLLRetida_aic_W. Once AggregateClauseReset sets it to Nothing,
        ''' the next read creates and registers a fresh parameter.
        ''' </summary>
        Public ReadOnly Property CapCSLLRetida_aic() As AggregateParameter
            Get
                If _CapCSLLRetida_aic_W Is Nothing Then
                    _CapCSLLRetida_aic_W = TearOff.CapCSLLRetida_aic
                End If
                Return _CapCSLLRetida_aic_W
            End Get
        End Property
        ''' <summary>
        ''' Cached like the other aggregate columns. The parameter is built from the
        ''' "CapCSLLTotal_aic" column name in TearOffAggregateParameter.
        ''' </summary>
        Public ReadOnly Property CapCSLLTotal_aic() As AggregateParameter
            Get
                If _CapCSLLTotal_aic_W Is Nothing Then
                    _CapCSLLTotal_aic_W = TearOff.CapCSLLTotal_aic
                End If
                Return _CapCSLLTotal_aic_W
            End Get
        End Property
        ''' <summary>
        ''' Last of the cached aggregate properties. Its field is cleared together with all the
        ''' others in AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property CapCSLLCredito_aic() As AggregateParameter
            Get
                If _CapCSLLCredito_aic_W Is Nothing Then
                    _CapCSLLCredito_aic_W = TearOff.CapCSLLCredito_aic
                End If
                Return _CapCSLLCredito_aic_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to a blank state. Every cached aggregate parameter is dropped, and
        ''' the query's own list of aggregate parameters is flushed, so a new aggregate query can be
        ''' built from scratch.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Each cache field must be cleared. A field left set would keep returning a parameter
            ' that the flush below has removed from the query, so changes to it would have no
            ' effect on the next query.
            _Num_aic_W = Nothing
            _Empresa_aic_W = Nothing
            _Ano_aic_W = Nothing
            _Periodo_aic_W = Nothing
            _ValTotRecOperacional_aic_W = Nothing
            _ValTotRecFinanceira_aic_W = Nothing
            _ValTotOutrasReceitas_aic_W = Nothing
            _ValTotBaseIRPJ_aic_W = Nothing
            _PorcAliqIRPJ_aic_W = Nothing
            _ValIRPJ_aic_W = Nothing
            _PorcAliqAdicIRPJ_aic_W = Nothing
            _ValLimiteAdicIRPJ_aic_W = Nothing
            _ValAdicIRPJ_aic_W = Nothing
            _ValTotIRPJ_aic_W = Nothing
            _ValIRRFretido_aic_W = Nothing
            _ValIRPJpagar_aic_W = Nothing
            _ValTotBaseCSLL_aic_W = Nothing
            _PorcAliqCSLL_aic_W = Nothing
            _ValCSLL_aic_W = Nothing
            _ValCSLLretida_aic_W = Nothing
            _ValCSLLpagar_aic_W = Nothing
            _UsrCad_aic_W = Nothing
            _DataCad_aic_W = Nothing
            _NumCimpIRPJ_aic_W = Nothing
            _NumCimpCSLL_aic_W = Nothing
            _ValTotExclusao_aic_W = Nothing
            _ValTotCreditoIRPJ_aic_W = Nothing
            _ValTotCreditoCSLL_aic_W = Nothing
            _ValAcumuladoCreditoIRPJ_aic_W = Nothing
            _ValAcumuladoCreditoCSLL_aic_W = Nothing
            _ValCreditoPeriodoIRPJ_aic_W = Nothing
            _ValCreditoPeriodoCSLL_aic_W = Nothing
            ' The Cap* caches are cleared with the rest. Skipping any of them would leave that
            ' column's property pointing at a discarded parameter.
            _CapIRRFRetido_aic_W = Nothing
            _CapIRPJTotal_aic_W = Nothing
            _CapIRPJCredito_aic_W = Nothing
            _CapCSLLRetida_aic_W = Nothing
            _CapCSLLTotal_aic_W = Nothing
            _CapCSLLCredito_aic_W = Nothing
            ' The flush runs after the caches are cleared, and both steps are needed. Clearing
            ' only the caches would leave the old parameters in the query, and the next reads
            ' would add duplicates beside them. Flushing alone would leave the properties
            ' returning parameters the query no longer holds.
            _entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Factory for aggregate parameters. Unlike AggregateClause it caches nothing: every
        ''' property read builds a new AggregateParameter and appends it to the query. Reading
        ''' Num_aic three times here adds three parameters.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning clause so each property can reach _clause._entity.Query to register
            ''' what it creates.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Creates and registers a new aggregate parameter for Num_aic on each read. Callers
            ''' wanting one per column should go through the caching property on AggregateClause.
            ''' </summary>
            Public ReadOnly Property Num_aic() As AggregateParameter
                Get
                    ' The first argument is the column name as text. The second is the matching
                    ' entry from Parameters, which links the aggregate to the column's parameter
                    ' definition.
                    Dim where As AggregateParameter = New AggregateParameter("Num_aic", Parameters.Num_aic)
                    ' Registration happens inside the getter. Merely reading the property changes
                    ' the query, before the caller has configured the returned object.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The same object that was registered is returned, so configuring it
                    ' afterwards changes the entry the query holds.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds an Empresa_aic aggregate parameter and adds it to the query on every read.
            ''' </summary>
            Public ReadOnly Property Empresa_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_aic", Parameters.Empresa_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_aic() As AggregateParameter
                Get
                    ' Name string and Parameters entry must refer to the same column. The query
                    ' receives both and uses them together.
                    Dim where As AggregateParameter = New AggregateParameter("Ano_aic", Parameters.Ano_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Periodo_aic() As AggregateParameter
                Get
                    ' The column-name string is repeated literally in each property. Renaming a
                    ' column means changing the string here and the Parameters member on the same
                    ' line.
                    Dim where As AggregateParameter = New AggregateParameter("Periodo_aic", Parameters.Periodo_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotRecOperacional_aic() As AggregateParameter
                Get
                    ' The pattern is identical for each column: construct with name and parameter,
                    ' register with the query, return.
                    Dim where As AggregateParameter = New AggregateParameter("ValTotRecOperacional_aic", Parameters.ValTotRecOperacional_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotRecFinanceira_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotRecFinanceira_aic", Parameters.ValTotRecFinanceira_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotOutrasReceitas_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotOutrasReceitas_aic", Parameters.ValTotOutrasReceitas_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotBaseIRPJ_aic() As AggregateParameter
                Get
                    ' New ValTotBaseIRPJ_aic aggregate each time. There is no duplicate check in
                    ' this class.
                    Dim where As AggregateParameter = New AggregateParameter("ValTotBaseIRPJ_aic", Parameters.ValTotBaseIRPJ_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqIRPJ_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcAliqIRPJ_aic", Parameters.PorcAliqIRPJ_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIRPJ_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIRPJ_aic", Parameters.ValIRPJ_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqAdicIRPJ_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcAliqAdicIRPJ_aic", Parameters.PorcAliqAdicIRPJ_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLimiteAdicIRPJ_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValLimiteAdicIRPJ_aic", Parameters.ValLimiteAdicIRPJ_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAdicIRPJ_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValAdicIRPJ_aic", Parameters.ValAdicIRPJ_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotIRPJ_aic() As AggregateParameter
                Get
                    ' A second read before AggregateClauseReset would leave two ValTotIRPJ_aic
                    ' aggregates in the query.
                    Dim where As AggregateParameter = New AggregateParameter("ValTotIRPJ_aic", Parameters.ValTotIRPJ_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIRRFretido_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIRRFretido_aic", Parameters.ValIRRFretido_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIRPJpagar_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIRPJpagar_aic", Parameters.ValIRPJpagar_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotBaseCSLL_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotBaseCSLL_aic", Parameters.ValTotBaseCSLL_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqCSLL_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcAliqCSLL_aic", Parameters.PorcAliqCSLL_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLL_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCSLL_aic", Parameters.ValCSLL_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLretida_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCSLLretida_aic", Parameters.ValCSLLretida_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLpagar_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCSLLpagar_aic", Parameters.ValCSLLpagar_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_aic() As AggregateParameter
                Get
                    ' UsrCad_aic follows the same build-register-return sequence as the numeric
                    ' columns. Nothing here depends on the column's type.
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_aic", Parameters.UsrCad_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_aic() As AggregateParameter
                Get
                    ' DataCad_aic is registered the same way. Any per-type handling happens in
                    ' AggregateParameter or the query, not here.
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_aic", Parameters.DataCad_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpIRPJ_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpIRPJ_aic", Parameters.NumCimpIRPJ_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpCSLL_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpCSLL_aic", Parameters.NumCimpCSLL_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotExclusao_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotExclusao_aic", Parameters.ValTotExclusao_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotCreditoIRPJ_aic() As AggregateParameter
                Get
                    ' ValTotCreditoIRPJ_aic aggregate parameter: created, added to the query,
                    ' returned.
                    Dim where As AggregateParameter = New AggregateParameter("ValTotCreditoIRPJ_aic", Parameters.ValTotCreditoIRPJ_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotCreditoCSLL_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotCreditoCSLL_aic", Parameters.ValTotCreditoCSLL_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAcumuladoCreditoIRPJ_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValAcumuladoCreditoIRPJ_aic", Parameters.ValAcumuladoCreditoIRPJ_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAcumuladoCreditoCSLL_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValAcumuladoCreditoCSLL_aic", Parameters.ValAcumuladoCreditoCSLL_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCreditoPeriodoIRPJ_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCreditoPeriodoIRPJ_aic", Parameters.ValCreditoPeriodoIRPJ_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCreditoPeriodoCSLL_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCreditoPeriodoCSLL_aic", Parameters.ValCreditoPeriodoCSLL_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapIRRFRetido_aic() As AggregateParameter
                Get
                    ' The Cap* tear-offs are what AggregateClause's cached Cap* properties call on
                    ' their first read.
                    Dim where As AggregateParameter = New AggregateParameter("CapIRRFRetido_aic", Parameters.CapIRRFRetido_aic)
                    ' This is the call whose repetition AggregateClause's caching prevents.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapIRPJTotal_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapIRPJTotal_aic", Parameters.CapIRPJTotal_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapIRPJCredito_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapIRPJCredito_aic", Parameters.CapIRPJCredito_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCSLLRetida_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapCSLLRetida_aic", Parameters.CapCSLLRetida_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCSLLTotal_aic() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapCSLLTotal_aic", Parameters.CapCSLLTotal_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCSLLCredito_aic() As AggregateParameter
                Get
                    ' Last tear-off property. It is reached through
                    ' AggregateClause.CapCSLLCredito_aic when that property's cache is empty.
                    Dim where As AggregateParameter = New AggregateParameter("CapCSLLCredito_aic", Parameters.CapCSLLCredito_aic)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor. Every property dereferences it to reach the entity's
            ''' query, so the tear-off cannot work without a clause.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

    End Class

    ''' <summary>
    ''' Used internally.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class JoinClause

        ''' <summary>
        ''' Used internally.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' All state the JoinClause changes lives in this JoinParameter: result columns, join
            ' conditions and the joined alias used when another clause joins from this one.
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The TearOffJoinParameter is created on first use and reused afterwards. The column
        ''' properties below obtain their JoinConditions through it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Lazy creation means a JoinClause that never touches a column property never
                ' builds a tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Explicitly adds a column to be selected from the joined table.
        '''</summary>
        Public Sub AddResultColumn(ColumnName As String)
            ' Delegates to the JoinParameter. Per the summary on ClearResultColumn, once any
            ' column is added, only the listed columns come back from the joined table.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clear all join result columns. Calling this function will include all columns from the joined table in the result set.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' After this call the joined table contributes all its columns again.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This method clears all join conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary inside the JoinParameter is cleared first. That empties the actual
            ' join conditions the query will use.
            _joinparameter.JoinConditions.Clear()
            ' The cached JoinCondition fields must also be reset. Otherwise the column properties
            ' would keep returning conditions that are no longer in the cleared dictionary.
            _Num_aic_J = Nothing
            _Empresa_aic_J = Nothing
            _Ano_aic_J = Nothing
            _Periodo_aic_J = Nothing
            _ValTotRecOperacional_aic_J = Nothing
            _ValTotRecFinanceira_aic_J = Nothing
            _ValTotOutrasReceitas_aic_J = Nothing
            _ValTotBaseIRPJ_aic_J = Nothing
            _PorcAliqIRPJ_aic_J = Nothing
            _ValIRPJ_aic_J = Nothing
            _PorcAliqAdicIRPJ_aic_J = Nothing
            _ValLimiteAdicIRPJ_aic_J = Nothing
            _ValAdicIRPJ_aic_J = Nothing
            _ValTotIRPJ_aic_J = Nothing
            _ValIRRFretido_aic_J = Nothing
            _ValIRPJpagar_aic_J = Nothing
            _ValTotBaseCSLL_aic_J = Nothing
            _PorcAliqCSLL_aic_J = Nothing
            _ValCSLL_aic_J = Nothing
            _ValCSLLretida_aic_J = Nothing
            _ValCSLLpagar_aic_J = Nothing
            _UsrCad_aic_J = Nothing
            _DataCad_aic_J = Nothing
            _NumCimpIRPJ_aic_J = Nothing
            _NumCimpCSLL_aic_J = Nothing
            _ValTotExclusao_aic_J = Nothing
            _ValTotCreditoIRPJ_aic_J = Nothing
            _ValTotCreditoCSLL_aic_J = Nothing
            _ValAcumuladoCreditoIRPJ_aic_J = Nothing
            _ValAcumuladoCreditoCSLL_aic_J = Nothing
            _ValCreditoPeriodoIRPJ_aic_J = Nothing
            _ValCreditoPeriodoCSLL_aic_J = Nothing
            ' The Cap* join caches are cleared too, so every column property will fetch a fresh
            ' condition after this call.
            _CapIRRFRetido_aic_J = Nothing
            _CapIRPJTotal_aic_J = Nothing
            _CapIRPJCredito_aic_J = Nothing
            _CapCSLLRetida_aic_J = Nothing
            _CapCSLLTotal_aic_J = Nothing
            _CapCSLLCredito_aic_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a join condition between a column parameter and a column from the column relations.
        ''' </summary>
        ''' <param name="ColumnParameter">A column parameter that represents a column in one side of the condition.</param>
        ''' <param name="FromJoinClause">This parameter represents the "previous" joined table, or just null if you are joining to the main table.</param>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            ' This text is the dictionary key for the condition and also the left-hand column of
            ' the join.
            Dim column As String

            ' When no previous join is given, the condition refers to a column of the main table
            ' by its bare name.
            If FromJoinClause Is Nothing Then
                ' The parameter's Name has every "@" removed to get the column name. For example,
                ' "@Empresa_aic" becomes "Empresa_aic".
                column = (CType(ColumnParameter, UAUADODB._Parameter).Name).Replace("@", "")
            Else
                ' When joining from an earlier joined table, the column is qualified with that
                ' table's JoinedAlias in brackets. For example, alias J1 and parameter "@Ano_aic"
                ' give "[J1].[Ano_aic]", so the same column from different sources produces
                ' different keys.
                column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & (CType(ColumnParameter, UAUADODB._Parameter).Name).Replace("@", "") & "]"
            End If

            Dim where As JoinCondition

            ' Existing conditions are reused by key. A second call for the same column returns the
            ' first JoinCondition, and the Operand given on the second call is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(column) Then
                where = _joinparameter.JoinConditions(column)
            Else
                ' A new condition starts from the column text, the parameter and the chosen
                ' Operand (Equal by default). The remaining arguments are empty or Nothing, to be
                ' filled by the caller through the returned object.
                where = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Adding through the JoinParameter puts the condition in JoinConditions, which
                ' keeps the ContainsKey lookup above in step with what is stored.
                _joinparameter.AddJoinCondition(where)
            End If

            ' The caller receives the stored instance, whether found or newly created, so any
            ' further settings change the condition actually used by the join.
            Return where

        End Function

        ''' <summary>
        ''' Use these properties to simulate a foreign key condition on a join.
        ''' </summary>
        Public ReadOnly Property Num_aic() As JoinCondition
            Get
                ' The first read fetches the Num_aic condition through the tear-off and caches it.
                ' Later reads return that same condition until ClearJoinConditions resets the
                ' field.
                If _Num_aic_J Is Nothing Then
                    _Num_aic_J = TearOff.Num_aic
                End If
                Return _Num_aic_J
            End Get
        End Property

        ''' <summary>
        ''' Use these properties to simulate a foreign key condition on a join.
        ''' </summary>
        Public ReadOnly Property Empresa_aic() As JoinCondition
            Get
                ' Cached per JoinClause, so two JoinClause objects each keep their own Empresa_aic
                ' condition.
                If _Empresa_aic_J Is Nothing Then
                    _Empresa_aic_J = TearOff.Empresa_aic
                End If
                Return _Empresa_aic_J
            End Get
        End Property

        ''' <summary>
        ''' Use these properties to simulate a foreign key condition on a join.
        ''' </summary>
        Public ReadOnly Property Ano_aic() As JoinCondition
            Get
                ' Same lazy pattern: the tear-off is consulted only while _Ano_aic_J is Nothing.
                If _Ano_aic_J Is Nothing Then
                    _Ano_aic_J = TearOff.Ano_aic
                End If
                Return _Ano_aic_J
            End Get
        End Property

        ''' <summary>
        ''' Use these properties to simulate a foreign key condition on a join.
        ''' </summary>
        Public ReadOnly Property Periodo_aic() As JoinCondition
            Get
                ' The Periodo_aic condition is created on first access. The returned JoinCondition
                ' can then be configured and stays attached.
                If _Periodo_aic_J Is Nothing Then
                    _Periodo_aic_J = TearOff.Periodo_aic
                End If
                Return _Periodo_aic_J
            End Get
        End Property

        ''' <summary>
        ''' Use these properties to simulate a foreign key condition on a join.
        ''' </summary>
        Public ReadOnly Property ValTotRecOperacional_aic() As JoinCondition
            Get
                ' ValTotRecOperacional_aic join condition, cached after the first read.
                If _ValTotRecOperacional_aic_J Is Nothing Then
                    _ValTotRecOperacional_aic_J = TearOff.ValTotRecOperacional_aic
                End If
                Return _ValTotRecOperacional_aic_J
            End Get
        End Property

        ''' <summary>
        ''' Use these properties to simulate a foreign key condition on a join.
        ''' </summary>
        Public ReadOnly Property ValTotRecFinanceira_aic() As JoinCondition
            Get
                ' Reads after ClearJoinConditions go back to the tear-off, because the cache field
                ' was set to Nothing there.
                If _ValTotRecFinanceira_aic_J Is Nothing Then
                    _ValTotRecFinanceira_aic_J = TearOff.ValTotRecFinanceira_aic
                End If
                Return _ValTotRecFinanceira_aic_J
            End Get
        End Property

        ''' <summary>
        ''' Use these properties to simulate a foreign key condition on a join.
        ''' </summary>
        Public ReadOnly Property ValTotOutrasReceitas_aic() As JoinCondition
            Get
                If _ValTotOutrasReceitas_aic_J Is Nothing Then
                    _ValTotOutrasReceitas_aic_J = TearOff.ValTotOutrasReceitas_aic
                End If
                Return _ValTotOutrasReceitas_aic_J
            End Get
        End Property

        ''' <summary>
        ''' Use these properties to simulate a foreign key condition on a join.
        ''' </summary>
        Public ReadOnly Property ValTotBaseIRPJ_aic() As JoinCondition
            Get
                ' Cached ValTotBaseIRPJ_aic condition. Repeated access does not call the tear-off
                ' again.
                If _ValTotBaseIRPJ_aic_J Is Nothing Then
                    _ValTotBaseIRPJ_aic_J = TearOff.ValTotBaseIRPJ_aic
                End If
                Return _ValTotBaseIRPJ_aic_J
            End Get
        End Property

        ''' <summary>
        ''' Use these properties to simulate a foreign key condition on a join.
        ''' </summary>
        Public ReadOnly Property PorcAliqIRPJ_aic() As JoinCondition
            Get
                If _PorcAliqIRPJ_aic_J Is Nothing Then
                    _PorcAliqIRPJ_aic_J = TearOff.PorcAliqIRPJ_aic
                End If
                Return _PorcAliqIRPJ_aic_J
            End Get
        End Property

        ''' <summary>
        ''' Use these properties to simulate a foreign key condition on a join.
        ''' </summary>
        Public ReadOnly Property ValIRPJ_aic() As JoinCondition
            Get
                ' Lazily obtained ValIRPJ_aic condition, held in _ValIRPJ_aic_J.
                If _ValIRPJ_aic_J Is Nothing Then
                    _ValIRPJ_aic_J = TearOff.ValIRPJ_aic
                End If
                Return _ValIRPJ_aic_J
            End Get
        End Property

        ''' <summary>
        ''' Use these properties to simulate a foreign key condition on a join.
        ''' </summary>
        Public ReadOnly Property PorcAliqAdicIRPJ_aic() As JoinCondition
            Get
                ' Cached PorcAliqAdicIRPJ_aic condition. Like the others, it is cleared by
                ' ClearJoinConditions.
                If _PorcAliqAdicIRPJ_aic_J Is Nothing Then
                    _PorcAliqAdicIRPJ_aic_J = TearOff.PorcAliqAdicIRPJ_aic
                End If
                Return _PorcAliqAdicIRPJ_aic_J
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches of JoinCondition objects. Each starts as Nothing, is filled on the
        ''' first read of its property, and is set back to Nothing by ClearJoinConditions.
        ''' </summary>
        Dim _Num_aic_J As JoinCondition = Nothing
        Dim _Empresa_aic_J As JoinCondition = Nothing
        Dim _Ano_aic_J As JoinCondition = Nothing
        Dim _Periodo_aic_J As JoinCondition = Nothing
        Dim _ValTotRecOperacional_aic_J As JoinCondition = Nothing
        Dim _ValTotRecFinanceira_aic_J As JoinCondition = Nothing
        Dim _ValTotOutrasReceitas_aic_J As JoinCondition = Nothing
        Dim _ValTotBaseIRPJ_aic_J As JoinCondition = Nothing
        Dim _PorcAliqIRPJ_aic_J As JoinCondition = Nothing
        Dim _ValIRPJ_aic_J As JoinCondition = Nothing
        Dim _PorcAliqAdicIRPJ_aic_J As JoinCondition = Nothing
        Dim _ValLimiteAdicIRPJ_aic_J As JoinCondition = Nothing
        Dim _ValAdicIRPJ_aic_J As JoinCondition = Nothing
        Dim _ValTotIRPJ_aic_J As JoinCondition = Nothing
        Dim _ValIRRFretido_aic_J As JoinCondition = Nothing
        Dim _ValIRPJpagar_aic_J As JoinCondition = Nothing
        Dim _ValTotBaseCSLL_aic_J As JoinCondition = Nothing
        Dim _PorcAliqCSLL_aic_J As JoinCondition = Nothing
        Dim _ValCSLL_aic_J As JoinCondition = Nothing
        Dim _ValCSLLretida_aic_J As JoinCondition = Nothing
        Dim _ValCSLLpagar_aic_J As JoinCondition = Nothing
        Dim _UsrCad_aic_J As JoinCondition = Nothing
        Dim _DataCad_aic_J As JoinCondition = Nothing
        Dim _NumCimpIRPJ_aic_J As JoinCondition = Nothing
        Dim _NumCimpCSLL_aic_J As JoinCondition = Nothing
        Dim _ValTotExclusao_aic_J As JoinCondition = Nothing
        Dim _ValTotCreditoIRPJ_aic_J As JoinCondition = Nothing
        Dim _ValTotCreditoCSLL_aic_J As JoinCondition = Nothing
        Dim _ValAcumuladoCreditoIRPJ_aic_J As JoinCondition = Nothing
        Dim _ValAcumuladoCreditoCSLL_aic_J As JoinCondition = Nothing
        Dim _ValCreditoPeriodoIRPJ_aic_J As JoinCondition = Nothing
        Dim _ValCreditoPeriodoCSLL_aic_J As JoinCondition = Nothing
        ''' <summary>
        ''' The Cap* cache fields take part in the same reset in ClearJoinConditions as the other
        ''' columns.
        ''' </summary>
        Dim _CapIRRFRetido_aic_J As JoinCondition = Nothing
        Dim _CapIRPJTotal_aic_J As JoinCondition = Nothing
        Dim _CapIRPJCredito_aic_J As JoinCondition = Nothing
        Dim _CapCSLLRetida_aic_J As JoinCondition = Nothing
        Dim _CapCSLLTotal_aic_J As JoinCondition = Nothing
        Dim _CapCSLLCredito_aic_J As JoinCondition = Nothing
        ''' <summary>
        ''' Supplied by the constructor. It owns the join conditions and result-column list that
        ''' every method here changes.
        ''' </summary>
        Dim _joinparameter As JoinParameter
        ''' <summary>
        ''' Created on the first read of the TearOff property and reused for the life of this
        ''' JoinClause.
        ''' </summary>
        Dim _tearOff As TearOffJoinParameter
    End Class

End Class
