' Builds filter conditions on one entity's query for the seven ConfigCadObrigatorio columns.
' WhereClause keeps the entity and a lazily created TearOffWhereParameter. Each column property
' caches the first WhereParameter the tear-off returns. The tear-off creates a new EQUAL parameter
' on every read and registers it with Query.AddWhereParemeter under the entity's QuerySource. The
' cached properties thus give one reusable condition per column and the tear-off gives extra ones,
' both landing in the same query; WhereClauseReset drops the caches and flushes that query in one
' step.
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _ConfigCadObrigatorio
    Inherits Talledex.UAU.DAL.SqlClientEntity
    <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class WhereClause

        ''' <summary>
        ''' Filters apply to the entity given here, and every condition is registered on that
        ''' entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' No null check is made. A Nothing entity fails at the first tear-off read, where
            ' _entity.Query and _entity.QuerySource are dereferenced.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per WhereClause and then reused.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off holds only a back reference, so creating it registers nothing with
                ' the query.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Returns the same WhereParameter on every access, so setting it again changes that
        ''' one condition rather than adding another. Use TearOff.Processo_Obrig to get a second
        ''' condition on the same column.
        ''' </summary>
        Public ReadOnly Property Processo_Obrig() As WhereParameter
            Get
                If _Processo_Obrig_W Is Nothing Then
                    ' Delegating to the tear-off is what registers the condition. A first read
                    ' adds a condition even if the caller never sets anything on it.
                    _Processo_Obrig_W = TearOff.Processo_Obrig
                End If
                Return _Processo_Obrig_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading Tabela_Obrig twice and TearOff.Tabela_Obrig once adds two conditions on
        ''' Tabela_Obrig, and the cached one is shared by both property reads.
        ''' </summary>
        Public ReadOnly Property Tabela_Obrig() As WhereParameter
            Get
                If _Tabela_Obrig_W Is Nothing Then
                    _Tabela_Obrig_W = TearOff.Tabela_Obrig
                End If
                Return _Tabela_Obrig_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Obrig() As WhereParameter
            Get
                If _Descricao_Obrig_W Is Nothing Then
                    _Descricao_Obrig_W = TearOff.Descricao_Obrig
                End If
                Return _Descricao_Obrig_W
            End Get
        End Property

        ''' <summary>
        ''' Same pattern. Each column has its own cache field, and that field must also be nulled in
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Extensao_Obrig() As WhereParameter
            Get
                If _Extensao_Obrig_W Is Nothing Then
                    _Extensao_Obrig_W = TearOff.Extensao_Obrig
                End If
                Return _Extensao_Obrig_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Obrig() As WhereParameter
            Get
                If _UsrAlt_Obrig_W Is Nothing Then
                    _UsrAlt_Obrig_W = TearOff.UsrAlt_Obrig
                End If
                Return _UsrAlt_Obrig_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Obrig() As WhereParameter
            Get
                If _DataAlt_Obrig_W Is Nothing Then
                    _DataAlt_Obrig_W = TearOff.DataAlt_Obrig
                End If
                Return _DataAlt_Obrig_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Obrig() As WhereParameter
            Get
                If _Anexos_Obrig_W Is Nothing Then
                    _Anexos_Obrig_W = TearOff.Anexos_Obrig
                End If
                Return _Anexos_Obrig_W
            End Get
        End Property

        ''' <summary>
        ''' One cache per column. Nothing means no condition has been cached for that column since
        ''' construction or the last WhereClauseReset.
        ''' </summary>
        Private _Processo_Obrig_W As WhereParameter = Nothing
        Private _Tabela_Obrig_W As WhereParameter = Nothing
        Private _Descricao_Obrig_W As WhereParameter = Nothing
        Private _Extensao_Obrig_W As WhereParameter = Nothing
        Private _UsrAlt_Obrig_W As WhereParameter = Nothing
        Private _DataAlt_Obrig_W As WhereParameter = Nothing
        Private _Anexos_Obrig_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together. Clearing
        ''' only one side would leave properties returning parameters that are no longer in the
        ''' query, or conditions that the properties can no longer reach.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Processo_Obrig_W = Nothing
            _Tabela_Obrig_W = Nothing
            _Descricao_Obrig_W = Nothing
            _Extensao_Obrig_W = Nothing
            _UsrAlt_Obrig_W = Nothing
            _DataAlt_Obrig_W = Nothing
            _Anexos_Obrig_W = Nothing
            ' _tearOff survives the reset because it caches nothing. The next property read then
            ' builds and registers a fresh condition.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Set once in the constructor and reached by the tear-off through _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter = Nothing
        <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Every property read here creates a new WhereParameter and adds it to the query,
            ''' so reading the same column twice adds two conditions.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' Only the owning clause is kept. The entity, its Query and QuerySource are read
                ' through it on every property access.
                Me._clause = clause
            End Sub

            Public ReadOnly Property Processo_Obrig() As WhereParameter
                Get
                    ' The operand is EQUAL, and the parameter takes the column's ADO type and
                    ' size from Parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Processo_Obrig, Parameters.Processo_Obrig, WhereParameter.Operand.EQUAL)
                    ' QuerySource is read at each call, so the table name passed with the
                    ' condition is whatever the entity holds at the moment of the read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Tabela_Obrig() As WhereParameter
                Get
                    ' Same steps as Processo_Obrig. The ColumnNames entry and the Parameters entry
                    ' must refer to the same column, as in every property here.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tabela_Obrig, Parameters.Tabela_Obrig, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Descricao_Obrig() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Obrig, Parameters.Descricao_Obrig, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Extensao_Obrig() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Extensao_Obrig, Parameters.Extensao_Obrig, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrAlt_Obrig() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Obrig, Parameters.UsrAlt_Obrig, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataAlt_Obrig() As WhereParameter
                Get
                    ' DataAlt_Obrig is a DateTime column in the entity. The Parameters entry
                    ' supplies that type to the condition, while the operand stays EQUAL.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Obrig, Parameters.DataAlt_Obrig, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Anexos_Obrig() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Obrig, Parameters.Anexos_Obrig, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference to the owning WhereClause, set only in the constructor.
            ''' </summary>
            Private _clause as WhereClause
        End Class
    End Class
End Class
