' Collects aggregate selections on one entity's query for the seven ConfigCadObrigatorio columns.
' AggregateClause keeps the entity and a lazily created TearOffAggregateParameter. Each column
' property asks the tear-off once and keeps the result in a matching _W field. The tear-off builds
' a new AggregateParameter on every read and registers it with the entity's Query. The _W fields
' and the query's aggregates are therefore filled together, and AggregateClauseReset empties both;
' because a returned parameter is already in the query, callers configure it in place.
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _ConfigCadObrigatorio
    Inherits Talledex.UAU.DAL.SqlClientEntity
    <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class AggregateClause

        ''' <summary>
        ''' Aggregates apply to the entity given here, and each one is added to that entity's
        ''' Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Nothing here checks for a null entity. That case fails only at the first tear-off
            ' read, where _entity.Query is dereferenced, because the query is looked up on each
            ' read rather than stored.
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' The tear-off is created once per AggregateClause and then reused.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Creating the tear-off registers nothing, since it holds only a back reference to
                ' this clause.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached after the first access, so later reads return the same AggregateParameter and
        ''' add nothing more to the query.
        ''' </summary>
        Public ReadOnly Property Processo_Obrig() As AggregateParameter
            Get
                If _Processo_Obrig_W Is Nothing Then
                    ' The tear-off call is the step that registers the aggregate. Merely reading
                    ' this property the first time therefore adds one aggregate, even if the
                    ' caller never uses the result.
                    _Processo_Obrig_W = TearOff.Processo_Obrig
                End If
                Return _Processo_Obrig_W
            End Get
        End Property

        ''' <summary>
        ''' Each column has its own cache field. For example, reading Tabela_Obrig twice and
        ''' Descricao_Obrig twice adds two aggregates, one per column, not four.
        ''' </summary>
        Public ReadOnly Property Tabela_Obrig() As AggregateParameter
            Get
                If _Tabela_Obrig_W Is Nothing Then
                    _Tabela_Obrig_W = TearOff.Tabela_Obrig
                End If
                Return _Tabela_Obrig_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Obrig() As AggregateParameter
            Get
                If _Descricao_Obrig_W Is Nothing Then
                    _Descricao_Obrig_W = TearOff.Descricao_Obrig
                End If
                Return _Descricao_Obrig_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache-then-delegate pattern. A new column needs its own property, cache field,
        ''' reset line and tear-off property, or it will be registered repeatedly or never cleared.
        ''' </summary>
        Public ReadOnly Property Extensao_Obrig() As AggregateParameter
            Get
                If _Extensao_Obrig_W Is Nothing Then
                    _Extensao_Obrig_W = TearOff.Extensao_Obrig
                End If
                Return _Extensao_Obrig_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Obrig() As AggregateParameter
            Get
                If _UsrAlt_Obrig_W Is Nothing Then
                    _UsrAlt_Obrig_W = TearOff.UsrAlt_Obrig
                End If
                Return _UsrAlt_Obrig_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Obrig() As AggregateParameter
            Get
                If _DataAlt_Obrig_W Is Nothing Then
                    _DataAlt_Obrig_W = TearOff.DataAlt_Obrig
                End If
                Return _DataAlt_Obrig_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Obrig() As AggregateParameter
            Get
                If _Anexos_Obrig_W Is Nothing Then
                    _Anexos_Obrig_W = TearOff.Anexos_Obrig
                End If
                Return _Anexos_Obrig_W
            End Get
        End Property

        ''' <summary>
        ''' One cache per column. Nothing means no aggregate has been cached for that column since
        ''' construction or the last AggregateClauseReset.
        ''' </summary>
        Private _Processo_Obrig_W As AggregateParameter = Nothing
        Private _Tabela_Obrig_W As AggregateParameter = Nothing
        Private _Descricao_Obrig_W As AggregateParameter = Nothing
        Private _Extensao_Obrig_W As AggregateParameter = Nothing
        Private _UsrAlt_Obrig_W As AggregateParameter = Nothing
        Private _DataAlt_Obrig_W As AggregateParameter = Nothing
        Private _Anexos_Obrig_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's aggregate list together, so the
        ''' properties never return an aggregate that the query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

        	_Processo_Obrig_W = Nothing
        	_Tabela_Obrig_W = Nothing
        	_Descricao_Obrig_W = Nothing
        	_Extensao_Obrig_W = Nothing
        	_UsrAlt_Obrig_W = Nothing
        	_DataAlt_Obrig_W = Nothing
        	_Anexos_Obrig_W = Nothing
            ' _tearOff is left as it is because it caches no aggregates, so the next property read
            ' builds and registers a fresh one.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Set once in the constructor and read by the nested tear-off through _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter = Nothing
        <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Unlike the cached properties, every property read here builds a new
            ''' AggregateParameter and adds it to the query. Reading the same column twice
            ''' therefore yields two aggregates.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' Only the owning clause is kept, and its entity is reached through it on every
                ' read.
                Me._clause = clause
            End Sub
        
      Public ReadOnly Property Processo_Obrig() As AggregateParameter
       Get
        ' No operand is given; the parameter names the column and takes its ADO
        ' type and size from Parameters.
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Processo_Obrig, Parameters.Processo_Obrig)
                    ' Registration comes before the return, so the caller edits an object the
                    ' query already holds. Discarding the return value still leaves the aggregate
                    ' in the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property Tabela_Obrig() As AggregateParameter
       Get
        ' Same steps as Processo_Obrig. In every property of this tear-off, the ColumnNames entry
        ' and the Parameters entry must refer to the same column.
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tabela_Obrig, Parameters.Tabela_Obrig)
                    Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property Descricao_Obrig() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Obrig, Parameters.Descricao_Obrig)
                    Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property Extensao_Obrig() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Extensao_Obrig, Parameters.Extensao_Obrig)
                    Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property UsrAlt_Obrig() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Obrig, Parameters.UsrAlt_Obrig)
                    Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property DataAlt_Obrig() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Obrig, Parameters.DataAlt_Obrig)
                    Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property Anexos_Obrig() As AggregateParameter
       Get
        ' Anexos_Obrig is a Byte column in the entity, and the Parameters entry passed here is
        ' what carries that type into the aggregate.
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Obrig, Parameters.Anexos_Obrig)
                    Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property


            ''' <summary>
            ''' Back reference to the owning AggregateClause, set only in the constructor.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
    End Class	
    
End Class
