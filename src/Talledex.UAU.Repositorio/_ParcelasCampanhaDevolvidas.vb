' Binds the ParcelasCampanhaDevolvidas table to the SqlClientEntity base. Typed and string
' properties read and write columns of the current row, the Load functions fill the entity, and
' the Get*Command overrides give the base ADO commands whose positional parameters come from
' CreateParameters. The nested WhereClause, AggregateClause and JoinClause add conditions to the
' entity's Query; each caches one parameter per column, and its TearOff can add more. The save
' members take a ParcelasCampanhaDevolvidasInfo, check Obra_pcd and Tipo_pcd, then call the base.
' ID_pcd is both key and identity, so it is left out of the insert columns and comes back through
' an output parameter.
#Region "Imports"

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized

#End Region

''' <summary>  
''' Encapsulates the 'ParcelasCampanhaDevolvidas' table
''' </summary>

Public MustInherit Class _ParcelasCampanhaDevolvidas
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Reached through the entity's Where property, which keeps a single instance. Each column
    ''' property adds an equality condition to the entity's Query the first time it is read, and
    ''' hands back that same condition on every later read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read of a property here builds a
        ''' fresh WhereParameter and registers it with the query. Reading TearOff.Obra_pcd twice
        ''' therefore puts two separate conditions on Obra_pcd into the query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause so that each property can reach the clause's entity and its
            ''' Query.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property ID_pcd() As WhereParameter
                Get
                    ' Pairs the column name with a parameter definition from the Parameters class,
                    ' which sets the SQL type, and starts with Equal as the operand. Callers can
                    ' change the returned object before the query runs.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ID_pcd, Parameters.ID_pcd, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so even a read that is only meant to
                    ' inspect the condition adds it to the query, scoped to the entity's
                    ' QuerySource table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_pcd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pcd, Parameters.Empresa_pcd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pcd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pcd, Parameters.Obra_pcd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_pcd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_pcd, Parameters.NumVend_pcd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_pcd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_pcd, Parameters.NumParc_pcd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_pcd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_pcd, Parameters.NumParcGer_pcd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pcd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_pcd, Parameters.Tipo_pcd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCd_pcd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCd_pcd, Parameters.NumCd_pcd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Grupo_pcd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Grupo_pcd, Parameters.Grupo_pcd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor and never changed; every property relies on it being
            ''' non-null.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Created on first use and then reused. The tear-off holds no per-column state, so one
        ''' instance serves every call.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read asks the tear-off for a new, already registered condition and stores it.
        ''' Later reads return the stored object, so Where.ID_pcd used twice changes one condition
        ''' instead of adding a second.
        ''' </summary>
        Public ReadOnly Property ID_pcd() As WhereParameter
            Get
                If _ID_pcd_W Is Nothing Then
                    ' The cache is filled only from the tear-off, which has already added the
                    ' condition to the query, so the cache never holds a parameter the query does
                    ' not know about.
                    _ID_pcd_W = TearOff.ID_pcd
                End If
                Return _ID_pcd_W
            End Get
        End Property

        Public ReadOnly Property Empresa_pcd() As WhereParameter
            Get
                If _Empresa_pcd_W Is Nothing Then
                    _Empresa_pcd_W = TearOff.Empresa_pcd
                End If
                Return _Empresa_pcd_W
            End Get
        End Property

        Public ReadOnly Property Obra_pcd() As WhereParameter
            Get
                If _Obra_pcd_W Is Nothing Then
                    _Obra_pcd_W = TearOff.Obra_pcd
                End If
                Return _Obra_pcd_W
            End Get
        End Property

        Public ReadOnly Property NumVend_pcd() As WhereParameter
            Get
                If _NumVend_pcd_W Is Nothing Then
                    _NumVend_pcd_W = TearOff.NumVend_pcd
                End If
                Return _NumVend_pcd_W
            End Get
        End Property

        Public ReadOnly Property NumParc_pcd() As WhereParameter
            Get
                If _NumParc_pcd_W Is Nothing Then
                    _NumParc_pcd_W = TearOff.NumParc_pcd
                End If
                Return _NumParc_pcd_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pcd() As WhereParameter
            Get
                If _NumParcGer_pcd_W Is Nothing Then
                    _NumParcGer_pcd_W = TearOff.NumParcGer_pcd
                End If
                Return _NumParcGer_pcd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pcd() As WhereParameter
            Get
                If _Tipo_pcd_W Is Nothing Then
                    _Tipo_pcd_W = TearOff.Tipo_pcd
                End If
                Return _Tipo_pcd_W
            End Get
        End Property

        Public ReadOnly Property NumCd_pcd() As WhereParameter
            Get
                If _NumCd_pcd_W Is Nothing Then
                    _NumCd_pcd_W = TearOff.NumCd_pcd
                End If
                Return _NumCd_pcd_W
            End Get
        End Property

        Public ReadOnly Property Grupo_pcd() As WhereParameter
            Get
                If _Grupo_pcd_W Is Nothing Then
                    _Grupo_pcd_W = TearOff.Grupo_pcd
                End If
                Return _Grupo_pcd_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, all empty until the matching property is first read.
        ''' WhereClauseReset empties them again.
        ''' </summary>
        Private _ID_pcd_W As WhereParameter = Nothing
        Private _Empresa_pcd_W As WhereParameter = Nothing
        Private _Obra_pcd_W As WhereParameter = Nothing
        Private _NumVend_pcd_W As WhereParameter = Nothing
        Private _NumParc_pcd_W As WhereParameter = Nothing
        Private _NumParcGer_pcd_W As WhereParameter = Nothing
        Private _Tipo_pcd_W As WhereParameter = Nothing
        Private _NumCd_pcd_W As WhereParameter = Nothing
        Private _Grupo_pcd_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both sides of the state together. If only the query were flushed, the cached
        ''' properties would go on returning parameters that are no longer part of the query. If
        ''' only the caches were cleared, a second read would add a duplicate condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _ID_pcd_W = Nothing
            _Empresa_pcd_W = Nothing
            _Obra_pcd_W = Nothing
            _NumVend_pcd_W = Nothing
            _NumParc_pcd_W = Nothing
            _NumParcGer_pcd_W = Nothing
            _Tipo_pcd_W = Nothing
            _NumCd_pcd_W = Nothing
            _Grupo_pcd_W = Nothing
            ' Runs after the caches are cleared, so the next property read both rebuilds its cache
            ' and registers again with an empty where list.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every condition. The nested tear-off reads it directly.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same structure as WhereClause, but it builds AggregateParameter objects and registers them
    ''' through AddAggregateParameter. One instance per entity is kept by the Aggregate property.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Each property read creates and registers a new aggregate parameter, so the same column
        ''' can be aggregated more than once, for example two different functions over NumCd_pcd.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property ID_pcd() As AggregateParameter
                Get
                    ' The aggregate parameter gets only the column name and parameter definition;
                    ' no operand is passed, unlike the where parameters.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ID_pcd, Parameters.ID_pcd)
                    ' Unlike the where tear-off, no QuerySource is passed on registration; only
                    ' the parameter object goes to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_pcd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pcd, Parameters.Empresa_pcd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pcd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pcd, Parameters.Obra_pcd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_pcd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_pcd, Parameters.NumVend_pcd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_pcd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_pcd, Parameters.NumParc_pcd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_pcd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_pcd, Parameters.NumParcGer_pcd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pcd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_pcd, Parameters.Tipo_pcd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCd_pcd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCd_pcd, Parameters.NumCd_pcd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Grupo_pcd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Grupo_pcd, Parameters.Grupo_pcd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class


        ''' <summary>
        ''' Lazily created and shared by all column properties of this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an aggregate through the tear-off and caches it. Later reads
        ''' return that object, so repeated use of Aggregate.ID_pcd adds no further aggregates.
        ''' </summary>
        Public ReadOnly Property ID_pcd() As AggregateParameter
            Get
                If _ID_pcd_W Is Nothing Then
                    _ID_pcd_W = TearOff.ID_pcd
                End If
                Return _ID_pcd_W
            End Get
        End Property

        Public ReadOnly Property Empresa_pcd() As AggregateParameter
            Get
                If _Empresa_pcd_W Is Nothing Then
                    _Empresa_pcd_W = TearOff.Empresa_pcd
                End If
                Return _Empresa_pcd_W
            End Get
        End Property

        Public ReadOnly Property Obra_pcd() As AggregateParameter
            Get
                If _Obra_pcd_W Is Nothing Then
                    _Obra_pcd_W = TearOff.Obra_pcd
                End If
                Return _Obra_pcd_W
            End Get
        End Property

        Public ReadOnly Property NumVend_pcd() As AggregateParameter
            Get
                If _NumVend_pcd_W Is Nothing Then
                    _NumVend_pcd_W = TearOff.NumVend_pcd
                End If
                Return _NumVend_pcd_W
            End Get
        End Property

        Public ReadOnly Property NumParc_pcd() As AggregateParameter
            Get
                If _NumParc_pcd_W Is Nothing Then
                    _NumParc_pcd_W = TearOff.NumParc_pcd
                End If
                Return _NumParc_pcd_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pcd() As AggregateParameter
            Get
                If _NumParcGer_pcd_W Is Nothing Then
                    _NumParcGer_pcd_W = TearOff.NumParcGer_pcd
                End If
                Return _NumParcGer_pcd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pcd() As AggregateParameter
            Get
                If _Tipo_pcd_W Is Nothing Then
                    _Tipo_pcd_W = TearOff.Tipo_pcd
                End If
                Return _Tipo_pcd_W
            End Get
        End Property

        Public ReadOnly Property NumCd_pcd() As AggregateParameter
            Get
                If _NumCd_pcd_W Is Nothing Then
                    _NumCd_pcd_W = TearOff.NumCd_pcd
                End If
                Return _NumCd_pcd_W
            End Get
        End Property

        Public ReadOnly Property Grupo_pcd() As AggregateParameter
            Get
                If _Grupo_pcd_W Is Nothing Then
                    _Grupo_pcd_W = TearOff.Grupo_pcd
                End If
                Return _Grupo_pcd_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the aggregate properties, empty until first read and emptied by
        ''' AggregateClauseReset.
        ''' </summary>
        Private _ID_pcd_W As AggregateParameter = Nothing
        Private _Empresa_pcd_W As AggregateParameter = Nothing
        Private _Obra_pcd_W As AggregateParameter = Nothing
        Private _NumVend_pcd_W As AggregateParameter = Nothing
        Private _NumParc_pcd_W As AggregateParameter = Nothing
        Private _NumParcGer_pcd_W As AggregateParameter = Nothing
        Private _Tipo_pcd_W As AggregateParameter = Nothing
        Private _NumCd_pcd_W As AggregateParameter = Nothing
        Private _Grupo_pcd_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Must clear the caches and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset: otherwise cached objects and the query's list would disagree.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _ID_pcd_W = Nothing
            _Empresa_pcd_W = Nothing
            _Obra_pcd_W = Nothing
            _NumVend_pcd_W = Nothing
            _NumParc_pcd_W = Nothing
            _NumParcGer_pcd_W = Nothing
            _Tipo_pcd_W = Nothing
            _NumCd_pcd_W = Nothing
            _Grupo_pcd_W = Nothing
            ' Done after the caches are nulled, so a following property read registers a fresh
            ' aggregate into an empty list.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps a JoinParameter, which JoinsProxy finds by its joined alias, and exposes this table's
    ''' columns as join conditions. All conditions live in the JoinParameter's JoinConditions
    ''' dictionary, keyed by a name string, so every path that adds a condition first looks up that
    ''' key.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property first looks up its column name
        ''' in the join's condition dictionary and returns any existing entry. Repeated reads never
        ''' add a second condition for the same column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Takes the JoinParameter itself rather than the JoinClause, so conditions go straight
            ''' into the shared dictionary that every JoinClause over the same alias sees.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property ID_pcd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare column name. AddJoinCondition below uses the same key
                    ' when it has no FromJoinClause, so both paths find each other's conditions
                    ' for the same column.
                    If _clause.JoinConditions.ContainsKey("ID_pcd") Then
                        where = _clause.JoinConditions("ID_pcd")
                    Else
                        ' A new condition starts with Equal and carries this table's name as its
                        ' last argument, whereas AddJoinCondition passes Nothing there.
                        where = New JoinCondition("ID_pcd", Parameters.ID_pcd, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCampanhaDevolvidas")
                        ' Added to the dictionary only on this path, so a second read takes the
                        ' ContainsKey branch and returns this same object.
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_pcd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Empresa_pcd") Then
                        where = _clause.JoinConditions("Empresa_pcd")
                    Else
                        where = New JoinCondition("Empresa_pcd", Parameters.Empresa_pcd, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCampanhaDevolvidas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pcd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obra_pcd") Then
                        where = _clause.JoinConditions("Obra_pcd")
                    Else
                        where = New JoinCondition("Obra_pcd", Parameters.Obra_pcd, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCampanhaDevolvidas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_pcd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumVend_pcd") Then
                        where = _clause.JoinConditions("NumVend_pcd")
                    Else
                        where = New JoinCondition("NumVend_pcd", Parameters.NumVend_pcd, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCampanhaDevolvidas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_pcd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumParc_pcd") Then
                        where = _clause.JoinConditions("NumParc_pcd")
                    Else
                        where = New JoinCondition("NumParc_pcd", Parameters.NumParc_pcd, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCampanhaDevolvidas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_pcd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumParcGer_pcd") Then
                        where = _clause.JoinConditions("NumParcGer_pcd")
                    Else
                        where = New JoinCondition("NumParcGer_pcd", Parameters.NumParcGer_pcd, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCampanhaDevolvidas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pcd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Tipo_pcd") Then
                        where = _clause.JoinConditions("Tipo_pcd")
                    Else
                        where = New JoinCondition("Tipo_pcd", Parameters.Tipo_pcd, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCampanhaDevolvidas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCd_pcd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumCd_pcd") Then
                        where = _clause.JoinConditions("NumCd_pcd")
                    Else
                        where = New JoinCondition("NumCd_pcd", Parameters.NumCd_pcd, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCampanhaDevolvidas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Grupo_pcd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Grupo_pcd") Then
                        where = _clause.JoinConditions("Grupo_pcd")
                    Else
                        where = New JoinCondition("Grupo_pcd", Parameters.Grupo_pcd, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCampanhaDevolvidas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter shared with the owning JoinClause; all lookups and additions go
            ''' through it.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Created once per JoinClause. Because JoinsProxy.Item returns a new JoinClause on each
        ''' lookup, this tear-off and its caches last only as long as that JoinClause, while the
        ''' conditions themselves stay in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name through to the JoinParameter, which collects result columns taken
        ''' from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's result-column list that AddResultColumn fills.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and every cached condition together. Leaving a cache set would
        ''' make its property return a condition that no longer belongs to the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._ID_pcd_J = Nothing
            Me._Empresa_pcd_J = Nothing
            Me._Obra_pcd_J = Nothing
            Me._NumVend_pcd_J = Nothing
            Me._NumParc_pcd_J = Nothing
            Me._NumParcGer_pcd_J = Nothing
            Me._Tipo_pcd_J = Nothing
            Me._NumCd_pcd_J = Nothing
            Me._Grupo_pcd_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim NamePrefix As String
            If FromJoinClause Is Nothing Then
                ' Only the "@" is removed, so a parameter named @Obra_pcd gives Obra_pcd.
                NamePrefix = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualifies the column with the other join's alias in brackets. Two different
                ' source joins therefore give different keys for the same column name.
                NamePrefix = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim join As JoinCondition
            ' When the key already exists, the stored condition is returned unchanged and the
            ' Operand argument is ignored; an operand passed later never replaces the first one.
            If Me._joinparameter.JoinConditions.ContainsKey(NamePrefix) Then
                join = Me._joinparameter.JoinConditions(NamePrefix)
            Else
                ' New conditions carry Nothing as the table name, unlike those built by the
                ' TearOff properties.
                join = New JoinCondition(NamePrefix, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If
            Return join
        End Function

        ''' <summary>
        ''' Caches the tear-off's condition for this JoinClause instance. Since the tear-off reuses
        ''' dictionary entries, even without the cache repeated reads would return the same
        ''' condition.
        ''' </summary>
        Public ReadOnly Property ID_pcd() As JoinCondition
            Get
                If _ID_pcd_J Is Nothing Then
                    _ID_pcd_J = TearOff.ID_pcd
                End If
                Return _ID_pcd_J
            End Get
        End Property

        Public ReadOnly Property Empresa_pcd() As JoinCondition
            Get
                If _Empresa_pcd_J Is Nothing Then
                    _Empresa_pcd_J = TearOff.Empresa_pcd
                End If
                Return _Empresa_pcd_J
            End Get
        End Property

        Public ReadOnly Property Obra_pcd() As JoinCondition
            Get
                If _Obra_pcd_J Is Nothing Then
                    _Obra_pcd_J = TearOff.Obra_pcd
                End If
                Return _Obra_pcd_J
            End Get
        End Property

        Public ReadOnly Property NumVend_pcd() As JoinCondition
            Get
                If _NumVend_pcd_J Is Nothing Then
                    _NumVend_pcd_J = TearOff.NumVend_pcd
                End If
                Return _NumVend_pcd_J
            End Get
        End Property

        Public ReadOnly Property NumParc_pcd() As JoinCondition
            Get
                If _NumParc_pcd_J Is Nothing Then
                    _NumParc_pcd_J = TearOff.NumParc_pcd
                End If
                Return _NumParc_pcd_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pcd() As JoinCondition
            Get
                If _NumParcGer_pcd_J Is Nothing Then
                    _NumParcGer_pcd_J = TearOff.NumParcGer_pcd
                End If
                Return _NumParcGer_pcd_J
            End Get
        End Property

        Public ReadOnly Property Tipo_pcd() As JoinCondition
            Get
                If _Tipo_pcd_J Is Nothing Then
                    _Tipo_pcd_J = TearOff.Tipo_pcd
                End If
                Return _Tipo_pcd_J
            End Get
        End Property

        Public ReadOnly Property NumCd_pcd() As JoinCondition
            Get
                If _NumCd_pcd_J Is Nothing Then
                    _NumCd_pcd_J = TearOff.NumCd_pcd
                End If
                Return _NumCd_pcd_J
            End Get
        End Property

        Public ReadOnly Property Grupo_pcd() As JoinCondition
            Get
                If _Grupo_pcd_J Is Nothing Then
                    _Grupo_pcd_J = TearOff.Grupo_pcd
                End If
                Return _Grupo_pcd_J
            End Get
        End Property

        ''' <summary>
        ''' Per-instance caches of join conditions, emptied by ClearJoinConditions.
        ''' </summary>
        Private _ID_pcd_J As JoinCondition = Nothing
        Private _Empresa_pcd_J As JoinCondition = Nothing
        Private _Obra_pcd_J As JoinCondition = Nothing
        Private _NumVend_pcd_J As JoinCondition = Nothing
        Private _NumParc_pcd_J As JoinCondition = Nothing
        Private _NumParcGer_pcd_J As JoinCondition = Nothing
        Private _Tipo_pcd_J As JoinCondition = Nothing
        Private _NumCd_pcd_J As JoinCondition = Nothing
        Private _Grupo_pcd_J As JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter must not be Nothing; TearOff, AddResultColumn and AddJoinCondition all
        ''' dereference it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Shared with the tear-off, and possibly with other JoinClause objects built over the same
        ''' alias by JoinsProxy.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Joins list registered with the entity's Query by the Joins property. The indexer wraps a
    ''' stored JoinParameter in a JoinClause that exposes this table's columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An alias that is not in the list gives Nothing, not an exception, so callers
                ' must check the result before using it.
                If MyBase.Contains(JoinedAlias) Then
                    ' Builds a new JoinClause on every lookup. Conditions added through it persist
                    ' because they are stored in the JoinParameter, but the wrapper's cached
                    ' fields do not.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region

    ''' <summary>
    ''' Builds INSERT ... VALUES (?,...) followed by SELECT ? = SCOPE_IDENTITY(). The placeholders
    ''' are positional, so they bind to cmd.Parameters in the order CreateParameters appended them.
    ''' With the eight data columns first and ID_pcd last, the eight VALUES placeholders take the
    ''' data and the ninth, the output, takes ID_pcd.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim colVars As StringBuilder = New StringBuilder
        Dim colNames As StringBuilder = New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Appends all nine parameters, ID_pcd included, and the loop below skips it when building
        ' the column list. Moving ID_pcd out of last place in CreateParameters would bind the
        ' identity output to a data column.
        CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters
            ' ID_pcd is the identity column, so it is left out of both the column list and the
            ' placeholders; the database assigns its value.
            If Not param.Name = _ParcelasCampanhaDevolvidas.Parameters.ID_pcd.Name Then
                colNames.Append("[")
                colNames.Append(param.Name.Replace("@", ""))
                colNames.Append("],")
                colVars.Append("?,")
            End If
        Next

        Dim parameterIdentity As New UAUADODB.ParameterClass
        ' Marks ID_pcd as output so that the value set by the trailing SELECT ? = SCOPE_IDENTITY()
        ' can be read from this parameter after the command runs.
        cmd.Parameters(_ParcelasCampanhaDevolvidas.Parameters.ID_pcd.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' Both builders end with a trailing comma, removed by ToString(0, Length - 1). For
        ' example, [Empresa_pcd],[Obra_pcd], becomes [Empresa_pcd],[Obra_pcd]. SCOPE_IDENTITY
        ' returns the identity value generated in the same scope, which is the row just inserted.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ",
        Me.QuerySource, colNames.ToString(0, colNames.Length - 1), colVars.ToString(0, colVars.Length - 1), "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert, and lets the base GetSQLUpdate build
    ''' the SQL text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' GetSQLUpdate receives the parameters already appended, so its text and the parameter
        ' order both come from CreateParameters.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' The delete needs only the key. The text is a parameter declaration block followed by the
    ''' DELETE statement, whose WHERE clause comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlWhere As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' ID_pcd is the only parameter, matching the single key field returned by
        ' GetPrimaryKeyFields.
        cmd.Parameters.Append(_ParcelasCampanhaDevolvidas.Parameters.ID_pcd)
        ' Replaces CommandText with declarations built from the parameters already on the command,
        ' so it must run after the Append above and before the DELETE text is added.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' Concatenated rather than assigned, so the declarations written by
        ' CriaDeclaracaoParametros stay at the front of the text.
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Sets the parameter order shared by the insert and update commands. Data columns come first
    ''' and ID_pcd last, which the insert relies on to bind its trailing output placeholder.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ParcelasCampanhaDevolvidas.Parameters.Empresa_pcd)
        cmd.Parameters.Append(_ParcelasCampanhaDevolvidas.Parameters.Obra_pcd)
        cmd.Parameters.Append(_ParcelasCampanhaDevolvidas.Parameters.NumVend_pcd)
        cmd.Parameters.Append(_ParcelasCampanhaDevolvidas.Parameters.NumParc_pcd)
        cmd.Parameters.Append(_ParcelasCampanhaDevolvidas.Parameters.NumParcGer_pcd)
        cmd.Parameters.Append(_ParcelasCampanhaDevolvidas.Parameters.Tipo_pcd)
        cmd.Parameters.Append(_ParcelasCampanhaDevolvidas.Parameters.NumCd_pcd)
        cmd.Parameters.Append(_ParcelasCampanhaDevolvidas.Parameters.Grupo_pcd)
        ' Must stay last; see GetInsertCommand.
        cmd.Parameters.Append(_ParcelasCampanhaDevolvidas.Parameters.ID_pcd)

    End Sub

    ''' <summary>
    ''' A single-column key, ID_pcd, which is also the identity field.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {_ParcelasCampanhaDevolvidas.ColumnNames.ID_pcd}
    End Function

    ''' <summary>
    ''' Same column as the primary key, which is why the insert leaves it out of its column list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return _ParcelasCampanhaDevolvidas.ColumnNames.ID_pcd
    End Function

    ''' <summary>
    ''' Positions the cursor by zero-based index. An index of 0 or below rewinds to the first
    ''' row. With RowCount 5 and Index 3, it rewinds and moves three times, landing on the
    ''' fourth row. An index at or above RowCount moves RowCount - 1 times from the first row,
    ''' which leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0, any index of 0 or more lands here; Rewind runs and the loop below does
        ' nothing.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Runs RowCount - 1 times. For RowCount 1 the range 0 To -1 is empty, so the cursor
            ' stays on the only row.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            ' Every branch rewinds first, so the result does not depend on where the cursor was
            ' before.
            MyBase.Rewind()
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

#Region "ColumnNames"

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access rather than caching a value, so
    ''' callers receive whatever that factory returns for the name, SQL type and size given here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property ID_pcd As UAUADODB.Parameter
            Get
                ' The name carries the "@" prefix. GetInsertCommand and AddJoinCondition remove it
                ' to get the bare column name.
                Return UAUADODBUtil.CriaADODBAParameter("@ID_pcd", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_pcd As UAUADODB.Parameter
            Get
                ' SmallInt, which matches the Short type of the Empresa_pcd property.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pcd", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_pcd As UAUADODB.Parameter
            Get
                ' VarChar with size 5; the other text parameter, Tipo_pcd, has size 3.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_pcd", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_pcd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_pcd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_pcd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_pcd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_pcd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_pcd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_pcd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pcd", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumCd_pcd As UAUADODB.Parameter
            Get
                ' BigInt, matching the Long property, as for ID_pcd.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCd_pcd", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Grupo_pcd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Grupo_pcd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Bare column names without the "@" prefix. They serve as keys for GetField, IsColumnNull and
    ''' the where and aggregate parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const ID_pcd As String = "ID_pcd"
        Public Const Empresa_pcd As String = "Empresa_pcd"
        Public Const Obra_pcd As String = "Obra_pcd"
        Public Const NumVend_pcd As String = "NumVend_pcd"
        Public Const NumParc_pcd As String = "NumParc_pcd"
        Public Const NumParcGer_pcd As String = "NumParcGer_pcd"
        Public Const Tipo_pcd As String = "Tipo_pcd"
        Public Const NumCd_pcd As String = "NumCd_pcd"
        Public Const Grupo_pcd As String = "Grupo_pcd"

    End Class
#End Region

#Region "Properties"

    ''' <summary>
    ''' Each typed property passes its slot in fields and the column name to the base GetField, then
    ''' reads or writes through the typed base accessor, here GetLong and SetLong for a BigInt
    ''' column.
    ''' </summary>
    Public Overridable Property ID_pcd As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.ID_pcd, ColumnNames.ID_pcd))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.ID_pcd, ColumnNames.ID_pcd), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short on the property side, matching the SmallInt parameter definition.
    ''' </summary>
    Public Overridable Property Empresa_pcd As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pcd, ColumnNames.Empresa_pcd))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_pcd, ColumnNames.Empresa_pcd), Value)
        End Set
    End Property

    ''' <summary>
    ''' The same text column that ValidaDadosNotNull requires to be non-Nothing on the info object.
    ''' </summary>
    Public Overridable Property Obra_pcd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_pcd, ColumnNames.Obra_pcd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_pcd, ColumnNames.Obra_pcd), Value)
        End Set
    End Property

    Public Overridable Property NumVend_pcd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_pcd, ColumnNames.NumVend_pcd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_pcd, ColumnNames.NumVend_pcd), Value)
        End Set
    End Property

    Public Overridable Property NumParc_pcd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_pcd, ColumnNames.NumParc_pcd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParc_pcd, ColumnNames.NumParc_pcd), Value)
        End Set
    End Property

    Public Overridable Property NumParcGer_pcd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_pcd, ColumnNames.NumParcGer_pcd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_pcd, ColumnNames.NumParcGer_pcd), Value)
        End Set
    End Property

    Public Overridable Property Tipo_pcd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tipo_pcd, ColumnNames.Tipo_pcd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Tipo_pcd, ColumnNames.Tipo_pcd), Value)
        End Set
    End Property

    Public Overridable Property NumCd_pcd As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumCd_pcd, ColumnNames.NumCd_pcd))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.NumCd_pcd, ColumnNames.NumCd_pcd), Value)
        End Set
    End Property

    Public Overridable Property Grupo_pcd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Grupo_pcd, ColumnNames.Grupo_pcd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Grupo_pcd, ColumnNames.Grupo_pcd), Value)
        End Set
    End Property


#End Region

#Region "String Properties"

    ''' <summary>
    ''' String form of the column that maps database null to the empty string. Reading a null column
    ''' gives String.Empty, and writing String.Empty sets the column to null.
    ''' </summary>
    Public Overridable Property s_ID_pcd As String
        Get
            ' The null check runs first, so a null column never reaches GetLongAsString.
            If Me.IsColumnNull(ColumnNames.ID_pcd) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.ID_pcd, ColumnNames.ID_pcd))
            End If
        End Get
        Set(Value As String)
            ' In Visual Basic, comparing a string with = treats Nothing as equal to String.Empty,
            ' so assigning Nothing also sets the column to null instead of reaching the
            ' conversion.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ID_pcd)
            Else
                ' Non-empty text is converted by the base SetLongAsString and stored through the
                ' typed ID_pcd property.
                Me.ID_pcd = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_pcd As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_pcd) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pcd, ColumnNames.Empresa_pcd))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_pcd)
            Else
                Me.Empresa_pcd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns the string form differs from Obra_pcd only in its handling of null: null
    ''' reads as empty and empty writes null.
    ''' </summary>
    Public Overridable Property s_Obra_pcd As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_pcd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pcd, ColumnNames.Obra_pcd))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_pcd)
            Else
                Me.Obra_pcd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVend_pcd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVend_pcd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_pcd, ColumnNames.NumVend_pcd))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumVend_pcd)
            Else
                Me.NumVend_pcd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParc_pcd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParc_pcd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_pcd, ColumnNames.NumParc_pcd))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumParc_pcd)
            Else
                Me.NumParc_pcd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParcGer_pcd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParcGer_pcd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_pcd, ColumnNames.NumParcGer_pcd))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumParcGer_pcd)
            Else
                Me.NumParcGer_pcd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_pcd As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_pcd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_pcd, ColumnNames.Tipo_pcd))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Tipo_pcd)
            Else
                Me.Tipo_pcd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCd_pcd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCd_pcd) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumCd_pcd, ColumnNames.NumCd_pcd))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCd_pcd)
            Else
                Me.NumCd_pcd = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Grupo_pcd As String
        Get
            If Me.IsColumnNull(ColumnNames.Grupo_pcd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Grupo_pcd, ColumnNames.Grupo_pcd))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Grupo_pcd)
            Else
                Me.Grupo_pcd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Load"
    ''' <summary>
    ''' Loads every row of the table named by QuerySource, which the constructor sets.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

    ''' <summary>
    ''' Declares the key as a parameter, then selects rows whose key matches ID_pcd; the result of
    ''' the base LoadFromSql is returned as is.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal ID_pcd As Long) As Boolean

        Dim listParameters As ListDictionary = New ListDictionary()
        Dim sqlColumns As String = ""
        ' The ListDictionary maps the parameter definition to the value, and the same dictionary
        ' goes to LoadFromSql for binding.
        listParameters.Add(_ParcelasCampanhaDevolvidas.Parameters.ID_pcd, ID_pcd)

        ' Starts the SQL with the declaration text for the listed parameters, placed before the
        ' SELECT in the same way as in GetDeleteCommand.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

        ' sqlColumns is still empty here, so this yields text ending in "WHERE "; the condition
        ' itself is appended at the LoadFromSql call.
        strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlColumns

        ' Only now is the key condition produced, and it is joined onto strSQL in the next
        ' statement.
        sqlColumns = Me.GetWherePrimaryKey()

        Dim retorno As Boolean = MyBase.LoadFromSql(strSQL + sqlColumns, listParameters)

        Return retorno

    End Function

    ''' <summary>
    ''' Marked ComClass, unlike the ComVisible(False) nested classes, and exposes the column names
    ''' as instance properties, which COM clients can read where they cannot reach the constants in
    ''' ColumnNames.
    ''' </summary>
    <ComClass()>
    Public Class ParcelasCampanhaDevolvidasColumnNames

        Public ReadOnly Property ID_pcd As String
            Get
                Return "ID_pcd"
            End Get
        End Property

        Public ReadOnly Property Empresa_pcd As String
            Get
                Return "Empresa_pcd"
            End Get
        End Property

        Public ReadOnly Property Obra_pcd As String
            Get
                Return "Obra_pcd"
            End Get
        End Property

        Public ReadOnly Property NumVend_pcd As String
            Get
                Return "NumVend_pcd"
            End Get
        End Property

        Public ReadOnly Property NumParc_pcd As String
            Get
                Return "NumParc_pcd"
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pcd As String
            Get
                Return "NumParcGer_pcd"
            End Get
        End Property

        Public ReadOnly Property Tipo_pcd As String
            Get
                Return "Tipo_pcd"
            End Get
        End Property

        Public ReadOnly Property NumCd_pcd As String
            Get
                Return "NumCd_pcd"
            End Get
        End Property

        Public ReadOnly Property Grupo_pcd As String
            Get
                Return "Grupo_pcd"
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Backing field for ColumnNamesCOM, created on first call.
    ''' </summary>
    Private m As ParcelasCampanhaDevolvidasColumnNames
    ''' <summary>
    ''' Returns the same instance on every call for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ParcelasCampanhaDevolvidasColumnNames
        If m Is Nothing Then
            m = New ParcelasCampanhaDevolvidasColumnNames()
        End If
        Return m
    End Function

#End Region

#Region "Validações"

    ''' <summary>
    ''' The single validation entry point used by AddNew, Insert and Alter. The Catch only rethrows,
    ''' so callers see the original exception.
    ''' </summary>
    Private Sub ValidaDados(ByVal objParcelasCampanhaDevolvidasInfo As ParcelasCampanhaDevolvidasInfo)
        Try
            ValidaDadosNotNull(objParcelasCampanhaDevolvidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal ID_pcd As Long)
    End Sub


    ''' <summary>
    ''' Collects the name of each required text field that is Nothing and throws once with the whole
    ''' list. When both are missing the list is "Obra_pcd,Tipo_pcd," with a trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objParcelasCampanhaDevolvidasInfo As ParcelasCampanhaDevolvidasInfo)
        Dim ColunasObrigatorias As String = ""
        Try
            ' Only Nothing counts as missing; an empty string passes. No other info field is
            ' checked here.
            If objParcelasCampanhaDevolvidasInfo.Obra_pcd Is Nothing Then
                ColunasObrigatorias &= "Obra_pcd,"
            End If

            If objParcelasCampanhaDevolvidasInfo.Tipo_pcd Is Nothing Then
                ColunasObrigatorias &= "Tipo_pcd,"
            End If

            ' Throwing happens after both checks, so one exception reports every missing field
            ' instead of only the first.
            If ColunasObrigatorias <> "" Then
                Throw New ExceptionValoresInvalidos("", ColunasObrigatorias)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "Salvar"

    ''' <summary>
    ''' Novo ParcelasCampanhaDevolvidas, sempre que um novo registro for incluído ele já estará nesse formato.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objParcelasCampanhaDevolvidasInfo As ParcelasCampanhaDevolvidasInfo)
        ' Either updates a matching loaded row or appends a new one, then copies the eight data
        ' columns from the info object. ID_pcd is never copied, so a new row's key is left to the
        ' insert.
        Try
            ValidaDados(objParcelasCampanhaDevolvidasInfo)

            ' With no rows loaded there is nothing to search, so a new row is always added.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objParcelasCampanhaDevolvidasInfo)
                ' FindByPrimaryKey moves the cursor; EOF means no match, so a row is appended. On
                ' a match, the copies below overwrite that row in place.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Runs on whichever row is current: the one just added or the one found above.
            Me.Empresa_pcd = objParcelasCampanhaDevolvidasInfo.Empresa_pcd
            Me.Obra_pcd = objParcelasCampanhaDevolvidasInfo.Obra_pcd
            Me.NumVend_pcd = objParcelasCampanhaDevolvidasInfo.NumVend_pcd
            Me.NumParc_pcd = objParcelasCampanhaDevolvidasInfo.NumParc_pcd
            Me.NumParcGer_pcd = objParcelasCampanhaDevolvidasInfo.NumParcGer_pcd
            Me.Tipo_pcd = objParcelasCampanhaDevolvidasInfo.Tipo_pcd
            Me.NumCd_pcd = objParcelasCampanhaDevolvidasInfo.NumCd_pcd
            Me.Grupo_pcd = objParcelasCampanhaDevolvidasInfo.Grupo_pcd

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Insere um registro na tabela ParcelasCampanhaDevolvidas
    ''' </summary>
    Public Function Insert(ByVal objParcelasCampanhaDevolvidasInfo As ParcelasCampanhaDevolvidasInfo) As Integer
        ' Validates, lets the base insert the info, then returns the info's ID_pcd.
        Try
            ValidaDados(objParcelasCampanhaDevolvidasInfo)

            MyBase.Insert(objParcelasCampanhaDevolvidasInfo)

            ' ID_pcd is a Long, and CInt throws OverflowException for values outside the Integer
            ' range.
            Return CInt(objParcelasCampanhaDevolvidasInfo.ID_pcd)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Altera o registro dentro da tabela ParcelasCampanhaDevolvidas
    ''' </summary>
    Public Sub Alter(ByVal objParcelasCampanhaDevolvidasInfo As ParcelasCampanhaDevolvidasInfo)
        ' Validation runs first, so an info with Nothing in Obra_pcd or Tipo_pcd never reaches the
        ' base Alter.
        Try
            ValidaDados(objParcelasCampanhaDevolvidasInfo)
            MyBase.Alter(objParcelasCampanhaDevolvidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' ParcelasCampanhaDevolvidas
    ''' </summary>
    Public Overloads Sub Delete(ByVal ID_pcd As Long)
        ' Builds an info that carries only the key and passes it to the info overload, which does
        ' the database delete and the local cleanup.
        Try
            ValidaDELETE(ID_pcd)

            ' The other fields keep their defaults; the delete path reads only ID_pcd.
            Dim objParcelasCampanhaDevolvidasInfo As New ParcelasCampanhaDevolvidasInfo()
            objParcelasCampanhaDevolvidasInfo.ID_pcd = ID_pcd
            Me.Delete(objParcelasCampanhaDevolvidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' ParcelasCampanhaDevolvidas
    ''' </summary>
    Public Overloads Sub Delete(ByVal objParcelasCampanhaDevolvidasInfo As ParcelasCampanhaDevolvidasInfo)
        Dim objParcelasCampanhaDevolvidas = New ParcelasCampanhaDevolvidas
        Try
            ValidaDELETE(objParcelasCampanhaDevolvidasInfo.ID_pcd)

            ' The database delete happens first; the local rows are touched only if it does not
            ' throw.
            MyBase.Delete(objParcelasCampanhaDevolvidasInfo)

            ' With rows loaded, the deleted row is also taken out of the local data so that it no
            ' longer appears in DefaultView.
            If Me.RowCount <> 0 Then
                ' Saves the current position and filter, because FindByPrimaryKey below moves the
                ' cursor; RestaurarPosicaoFiltro puts them back afterwards.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info holding only the key is used for the search, separate from the
                ' caller's object.
                Dim obj = New ParcelasCampanhaDevolvidasInfo()
                obj.ID_pcd = objParcelasCampanhaDevolvidasInfo.ID_pcd

                Me.FindByPrimaryKey(obj)

                ' When no loaded row has this key, the local data is left as it is.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' Commits the local removal so that the deleted row is not left pending as a
                    ' change.
                    Me.AcceptChanges()
                End If
                ' Runs whether or not a row was found, so the caller's position and filter are
                ' restored in both cases.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Recuperar a informação da linha posicionada e devolver em uma nova instancia da classe ParcelasCampanhaDevolvidasInfo
    ''' </summary>
    Public Function GetInfoData() As ParcelasCampanhaDevolvidasInfo
        Dim objParcelasCampanhaDevolvidasInfo As New ParcelasCampanhaDevolvidasInfo()
        ' Fields are copied only when neither EOF nor BOF is set, that is, when there is a
        ' current row. Otherwise the returned info keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' ID_pcd is copied here, although AddNew does not copy it back, so the key from the
            ' current row travels with the info.
            objParcelasCampanhaDevolvidasInfo.ID_pcd = Me.ID_pcd
            objParcelasCampanhaDevolvidasInfo.Empresa_pcd = Me.Empresa_pcd
            objParcelasCampanhaDevolvidasInfo.Obra_pcd = Me.Obra_pcd
            objParcelasCampanhaDevolvidasInfo.NumVend_pcd = Me.NumVend_pcd
            objParcelasCampanhaDevolvidasInfo.NumParc_pcd = Me.NumParc_pcd
            objParcelasCampanhaDevolvidasInfo.NumParcGer_pcd = Me.NumParcGer_pcd
            objParcelasCampanhaDevolvidasInfo.Tipo_pcd = Me.Tipo_pcd
            objParcelasCampanhaDevolvidasInfo.NumCd_pcd = Me.NumCd_pcd
            objParcelasCampanhaDevolvidasInfo.Grupo_pcd = Me.Grupo_pcd
        End If
        Return objParcelasCampanhaDevolvidasInfo
    End Function

#End Region

#Region "Privates Variables"
    ''' <summary>
    ''' Holds one Field slot per column. The typed properties pass these slots to GetField along
    ''' with the column name.
    ''' </summary>
    Private fields As New MyFields()

#End Region

#Region "Variaveis Internas"
    ''' <summary>
    ''' Lazily created by the Where, Aggregate and Joins properties and kept for the life of the
    ''' entity, so cached parameters persist until the matching reset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Plain holder with one UAUADODB.Field per column, each Nothing until set.
    ''' </summary>
    Private Class MyFields

        Public Property ID_pcd As UAUADODB.Field
        Public Property Empresa_pcd As UAUADODB.Field
        Public Property Obra_pcd As UAUADODB.Field
        Public Property NumVend_pcd As UAUADODB.Field
        Public Property NumParc_pcd As UAUADODB.Field
        Public Property NumParcGer_pcd As UAUADODB.Field
        Public Property Tipo_pcd As UAUADODB.Field
        Public Property NumCd_pcd As UAUADODB.Field
        Public Property Grupo_pcd As UAUADODB.Field

    End Class

    ''' <summary>
    ''' A single WhereClause per entity, so the per-column caches are shared by every caller of
    ''' Where.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property


    ''' <summary>
    ''' Bracketed because Aggregate is a Visual Basic keyword; it returns one AggregateClause per
    ''' entity.
    ''' </summary>
    Public ReadOnly Property [Aggregate] As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "Constructors"
    ''' <summary>
    ''' QuerySource names the table used by the load, insert, delete and query-building code.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ParcelasCampanhaDevolvidas"
    End Sub

    ''' <summary>
    ''' Only forwards to the base; the overload that takes an info object does the lookup and
    ''' copying.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#End Region

#Region "Joins"
    ''' <summary>
    ''' Faz join com pai (Tabela(s) pai ->> Tabela Requisitada)
    ''' Obtém as informações de parent a partir da tabela requisitada
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' Created once per entity and handed to the query at that moment, so later calls
            ' return the same list that the query already holds.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration happens only inside this branch, so the query is given the joins
                ' list exactly once.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

End Class
