' Gives the PesJurRepresentante entity typed helpers for building queries over its five columns:
' where conditions, aggregate parameters and join conditions. The where and aggregate clauses each
' hold the owning entity and create one tear-off on demand. Each tear-off property builds a new
' parameter and registers it with the entity's Query on every read, while the clause property of
' the same name keeps the first result, so repeated reads register once. The reset methods clear
' those caches and flush the query's list together. Join conditions instead live in a shared
' JoinParameter keyed by column name, and a key already present is reused rather than added again.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' The nested clause types here take their column names and parameter factories from the
''' ColumnNames and Parameters classes declared in the other partial declaration of this class.
''' </summary>
Public MustInherit Class _PesJurRepresentante
    Inherits Talledex.UAU.DAL.SqlClientEntity
#Region "Where Clause"
    ''' <summary>
    ''' One instance per entity, created by the entity's Where property; every condition it builds
    ''' is registered on the entity's Query under the entity's QuerySource, so conditions are tied
    ''' to the PesJurRepresentante table.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Holds the entity whose query receives every condition registered through this
        ''' clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Only the reference is kept, and Query is read again at each registration, so
            ' conditions go to whatever query the entity holds at that moment.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Shared by all five cached properties below, and created only when one of them is first
        ''' read.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' One tear-off per clause. The tear-off itself caches nothing.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Uncached builders. Because each read yields and registers a new WhereParameter, this is
        ''' the way to put more than one condition on the same column, which the cached clause
        ''' properties cannot do.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holds the clause so the properties can reach its private _entity, which a nested
            ''' type is allowed to read.
            ''' </summary>
            Public Sub New(ByVal clause As _PesJurRepresentante.WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read creates a new condition and registers it with the query. Reading this
            ''' property twice adds two conditions on the same column.
            ''' </summary>
            Public ReadOnly Property CodPesJur_pjr() As WhereParameter
                Get
                    ' The condition gets the column name, a parameter from the factory, which is
                    ' called again for this condition, and Equal as its starting operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesJur_pjr, _PesJurRepresentante.Parameters.CodPesJur_pjr, WhereParameter.Operand.Equal)
                    ' The condition is filed under the entity's table name, which the entity
                    ' constructor sets to "PesJurRepresentante".
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesFis_pjr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesFis_pjr, _PesJurRepresentante.Parameters.CodPesFis_pjr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCad_pjr() As WhereParameter
                Get
                    ' Uses the VarChar parameter of size 5, so the compared value is typed like
                    ' the column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCad_pjr, _PesJurRepresentante.Parameters.CodCad_pjr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pjr() As WhereParameter
                Get
                    ' Uses the DateTime parameter, so the comparison is typed as a date rather
                    ' than as text.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pjr, _PesJurRepresentante.Parameters.DataCad_pjr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pjr() As WhereParameter
                Get
                    ' Uses the VarChar parameter of size 8.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pjr, _PesJurRepresentante.Parameters.UsrCad_pjr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and used only to reach the owning entity.
            ''' </summary>
            Private _clause As _PesJurRepresentante.WhereClause
        End Class
#End Region    ' TearOff's

        ''' <summary>
        ''' Cached after the first read, so through this property a column is registered once
        ''' until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property CodPesJur_pjr() As WhereParameter
            Get
                ' The first read goes through TearOff, which registers the condition; later reads
                ' return the stored one without registering. For example, reading
                ' Where.CodPesJur_pjr three times adds one condition, not three.
                If Me._CodPesJur_pjr_W Is Nothing Then
                    Me._CodPesJur_pjr_W = TearOff.CodPesJur_pjr
                End If
                Return Me._CodPesJur_pjr_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as CodPesJur_pjr; together the two key columns can be filtered without
        ''' duplicate conditions.
        ''' </summary>
        Public ReadOnly Property CodPesFis_pjr() As WhereParameter
            Get
                If Me._CodPesFis_pjr_W Is Nothing Then
                    Me._CodPesFis_pjr_W = TearOff.CodPesFis_pjr
                End If
                Return Me._CodPesFis_pjr_W
            End Get
        End Property

        Public ReadOnly Property CodCad_pjr() As WhereParameter
            Get
                If Me._CodCad_pjr_W Is Nothing Then
                    Me._CodCad_pjr_W = TearOff.CodCad_pjr
                End If
                Return Me._CodCad_pjr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pjr() As WhereParameter
            Get
                If Me._DataCad_pjr_W Is Nothing Then
                    Me._DataCad_pjr_W = TearOff.DataCad_pjr
                End If
                Return Me._DataCad_pjr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pjr() As WhereParameter
            Get
                If Me._UsrCad_pjr_W Is Nothing Then
                    Me._UsrCad_pjr_W = TearOff.UsrCad_pjr
                End If
                Return Me._UsrCad_pjr_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means no condition has been registered through this property since construction
        ''' or the last WhereClauseReset.
        ''' </summary>
        Private _CodPesJur_pjr_W As WhereParameter = Nothing
        Private _CodPesFis_pjr_W As WhereParameter = Nothing
        Private _CodCad_pjr_W As WhereParameter = Nothing
        Private _DataCad_pjr_W As WhereParameter = Nothing
        Private _UsrCad_pjr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cache would leave the old conditions in the
        ''' query. Flushing only the query would let the cached properties return parameters
        ''' that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._CodPesJur_pjr_W = Nothing
            Me._CodPesFis_pjr_W = Nothing
            Me._CodCad_pjr_W = Nothing
            Me._DataCad_pjr_W = Nothing
            Me._UsrCad_pjr_W = Nothing
            ' Conditions added through the tear-off were never stored in the fields above, so this
            ' flush is the only step that removes them as well.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Typed as BusinessEntity, so the clause relies only on its Query and QuerySource members.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created lazily by TearOff and kept for the life of the clause; WhereClauseReset does not
        ''' clear it.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region 'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builds aggregate parameters for this table's columns on the owning entity's query.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Receives the entity from its Aggregate property, one instance per entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily created and shared by the cached aggregate properties, like the where clause's
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read builds and registers a fresh AggregateParameter; use these to add the same
        ''' column more than once.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As _PesJurRepresentante.AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read adds a new aggregate parameter to the query. Use the cached properties
            ''' on AggregateClause to add a column only once.
            ''' </summary>
            Public ReadOnly Property CodPesJur_pjr() As AggregateParameter
                Get
                    ' The local is named where but holds an aggregate parameter. No operand and no
                    ' table name are passed, unlike the where conditions, which pass QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesJur_pjr, _PesJurRepresentante.Parameters.CodPesJur_pjr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesFis_pjr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesFis_pjr, _PesJurRepresentante.Parameters.CodPesFis_pjr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCad_pjr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCad_pjr, _PesJurRepresentante.Parameters.CodCad_pjr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pjr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pjr, _PesJurRepresentante.Parameters.DataCad_pjr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pjr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pjr, _PesJurRepresentante.Parameters.UsrCad_pjr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As _PesJurRepresentante.AggregateClause
        End Class
#End Region    'AggregateParameter TearOff's

        ''' <summary>
        ''' Cached like the Where properties, so each column is added to the aggregate once
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property CodPesJur_pjr() As AggregateParameter
            Get
                ' Cached after the first read, so only that first read registers the column with
                ' the query.
                If Me._CodPesJur_pjr_W Is Nothing Then
                    Me._CodPesJur_pjr_W = TearOff.CodPesJur_pjr
                End If
                Return Me._CodPesJur_pjr_W
            End Get
        End Property

        Public ReadOnly Property CodPesFis_pjr() As AggregateParameter
            Get
                If Me._CodPesFis_pjr_W Is Nothing Then
                    Me._CodPesFis_pjr_W = TearOff.CodPesFis_pjr
                End If
                Return Me._CodPesFis_pjr_W
            End Get
        End Property

        Public ReadOnly Property CodCad_pjr() As AggregateParameter
            Get
                If Me._CodCad_pjr_W Is Nothing Then
                    Me._CodCad_pjr_W = TearOff.CodCad_pjr
                End If
                Return Me._CodCad_pjr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pjr() As AggregateParameter
            Get
                If Me._DataCad_pjr_W Is Nothing Then
                    Me._DataCad_pjr_W = TearOff.DataCad_pjr
                End If
                Return Me._DataCad_pjr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pjr() As AggregateParameter
            Get
                If Me._UsrCad_pjr_W Is Nothing Then
                    Me._UsrCad_pjr_W = TearOff.UsrCad_pjr
                End If
                Return Me._UsrCad_pjr_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means this column has not been added through its cached property since the last
        ''' AggregateClauseReset.
        ''' </summary>
        Private _CodPesJur_pjr_W As AggregateParameter = Nothing
        Private _CodPesFis_pjr_W As AggregateParameter = Nothing
        Private _CodCad_pjr_W As AggregateParameter = Nothing
        Private _DataCad_pjr_W As AggregateParameter = Nothing
        Private _UsrCad_pjr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and the query's aggregate list together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._CodPesJur_pjr_W = Nothing
            Me._CodPesFis_pjr_W = Nothing
            Me._CodCad_pjr_W = Nothing
            Me._DataCad_pjr_W = Nothing
            Me._UsrCad_pjr_W = Nothing
            ' Aggregates added through the tear-off are not tracked in the fields above; this
            ' flush is what removes them.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Reference to the owning entity, whose Query receives every aggregate parameter.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region  'Aggregate Clause

#Region "JoinClauses"
    ''' <summary>
    ''' JoinsProxy.Item wraps the stored JoinParameter in a new instance on each lookup, so the
    ''' conditions belong to that JoinParameter and outlast any single wrapper.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

#Region "JoinClause TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, this one holds the JoinParameter itself rather
        ''' than its clause.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter passed in is shared, and every condition added here goes into its
            ''' JoinConditions dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up the bare column name first, so a second read, even through a different
            ''' wrapper or tear-off, returns the condition already stored.
            ''' </summary>
            Public ReadOnly Property CodPesJur_pjr() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    ' Conditions are keyed by column name. Returning an existing one keeps
                    ' repeated reads from adding duplicates, even across fresh JoinClause
                    ' wrappers.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPesJur_pjr) Then
                        joincondition = Me._clause.JoinConditions(ColumnNames.CodPesJur_pjr)
                    Else
                        ' The last argument names this table as the side the column belongs
                        ' to.
                        joincondition = New JoinCondition(_PesJurRepresentante.ColumnNames.CodPesJur_pjr, _PesJurRepresentante.Parameters.CodPesJur_pjr, "", WhereParameter.Operand.Equal, False, Nothing, "PesJurRepresentante")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property CodPesFis_pjr() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    ' Same lookup-or-create rule, keyed by the bare name "CodPesFis_pjr".
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPesFis_pjr) Then
                        joincondition = Me._clause.JoinConditions(ColumnNames.CodPesFis_pjr)
                    Else
                        ' Created with Equal, the fresh key parameter and PesJurRepresentante as
                        ' the owning table, then stored on the shared JoinParameter.
                        joincondition = New JoinCondition(_PesJurRepresentante.ColumnNames.CodPesFis_pjr, _PesJurRepresentante.Parameters.CodPesFis_pjr, "", WhereParameter.Operand.Equal, False, Nothing, "PesJurRepresentante")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property CodCad_pjr() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    ' The key is the bare name "CodCad_pjr", which is also what AddJoinCondition
                    ' builds when FromJoinClause is Nothing.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCad_pjr) Then
                        joincondition = Me._clause.JoinConditions(ColumnNames.CodCad_pjr)
                    Else
                        joincondition = New JoinCondition(_PesJurRepresentante.ColumnNames.CodCad_pjr, _PesJurRepresentante.Parameters.CodCad_pjr, "", WhereParameter.Operand.Equal, False, Nothing, "PesJurRepresentante")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property DataCad_pjr() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    ' Same rule for the date column; an existing condition is returned as it was
                    ' first created.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_pjr) Then
                        joincondition = Me._clause.JoinConditions(ColumnNames.DataCad_pjr)
                    Else
                        joincondition = New JoinCondition(_PesJurRepresentante.ColumnNames.DataCad_pjr, _PesJurRepresentante.Parameters.DataCad_pjr, "", WhereParameter.Operand.Equal, False, Nothing, "PesJurRepresentante")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property UsrCad_pjr() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    ' Same rule for UsrCad_pjr, with the VarChar parameter of size 8 on creation.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_pjr) Then
                        joincondition = Me._clause.JoinConditions(ColumnNames.UsrCad_pjr)
                    Else
                        joincondition = New JoinCondition(_PesJurRepresentante.ColumnNames.UsrCad_pjr, _PesJurRepresentante.Parameters.UsrCad_pjr, "", WhereParameter.Operand.Equal, False, Nothing, "PesJurRepresentante")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            ''' <summary>
            ''' The shared JoinParameter, not a copy, so conditions added here are visible through
            ''' every wrapper of the join.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region 'JoinClause TearOff's

#Region "JoinClause Items"
        ''' <summary>
        ''' Wraps a join parameter that already exists. All conditions and result columns go
        ''' into that shared object.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' One tear-off per wrapper, built over the same JoinParameter the wrapper holds.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Writes straight to the shared JoinParameter, so the column stays in the result even
            ' after this wrapper is dropped.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears the joined-table result columns on the shared JoinParameter, affecting every
            ' wrapper of this join.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition of this join, including those added through other JoinClause
        ''' wrappers of the same join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            ' The cached fields are cleared too, so the properties build and register new
            ' conditions instead of returning ones no longer in the dictionary.
            Me._CodPesJur_pjr_J = Nothing
            Me._CodPesFis_pjr_J = Nothing
            Me._CodCad_pjr_J = Nothing
            Me._DataCad_pjr_J = Nothing
            Me._UsrCad_pjr_J = Nothing
        End Sub


        ''' <summary>
        ''' Links a column of another join, or an unqualified column name, to this join. Operand is
        ''' used only when a new condition is created; if the key already exists, the stored
        ''' condition is returned with its original operand.
        ''' </summary>
        Public Overloads Function AddJoinCondition(ByVal FromJoinClause As _PesJurRepresentante.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim joincondition As Talledex.UAU.DAL.JoinCondition
            Dim columnAux As String
            ' With no source join the key is the bare column name, for example "@CodPesFis_pjr"
            ' becomes "CodPesFis_pjr", the same key the CodPesFis_pjr property uses, so both
            ' routes return one shared condition.
            If FromJoinClause Is Nothing Then
                columnAux = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source join aliased R, the same parameter gives "[R].[CodPesFis_pjr]", a
                ' key separate from the bare-name one, so it becomes its own condition.
                columnAux = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' An existing condition under the same key is returned as it is, so a second call
            ' does not add a duplicate.
            If Me._joinparameter.JoinConditions.ContainsKey(columnAux) Then
                joincondition = Me._joinparameter.JoinConditions(columnAux)
            Else
                ' Conditions added here carry Nothing as the table name, unlike the per-column
                ' ones, which name PesJurRepresentante.
                joincondition = New Talledex.UAU.DAL.JoinCondition(columnAux, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincondition)
            End If
            Return joincondition
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. Because the proxy builds a new JoinClause on every
        ''' lookup, the cache does not carry over, and the key check in the tear-off is what
        ''' prevents duplicates.
        ''' </summary>
        Public ReadOnly Property CodPesJur_pjr() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The tear-off already returns a stored condition when the key exists, so this
                ' cache only saves the dictionary lookup on later reads through the same wrapper.
                If Me._CodPesJur_pjr_J Is Nothing Then
                    Me._CodPesJur_pjr_J = TearOff.CodPesJur_pjr
                End If
                Return Me._CodPesJur_pjr_J
            End Get
        End Property

        Public ReadOnly Property CodPesFis_pjr() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CodPesFis_pjr_J Is Nothing Then
                    Me._CodPesFis_pjr_J = TearOff.CodPesFis_pjr
                End If
                Return Me._CodPesFis_pjr_J
            End Get
        End Property

        Public ReadOnly Property CodCad_pjr() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CodCad_pjr_J Is Nothing Then
                    Me._CodCad_pjr_J = TearOff.CodCad_pjr
                End If
                Return Me._CodCad_pjr_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pjr() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataCad_pjr_J Is Nothing Then
                    Me._DataCad_pjr_J = TearOff.DataCad_pjr
                End If
                Return Me._DataCad_pjr_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_pjr() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UsrCad_pjr_J Is Nothing Then
                    Me._UsrCad_pjr_J = TearOff.UsrCad_pjr
                End If
                Return Me._UsrCad_pjr_J
            End Get
        End Property

        ''' <summary>
        ''' Cleared by ClearJoinConditions; Nothing means this wrapper has not yet read the column.
        ''' </summary>
        Private _CodPesJur_pjr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodPesFis_pjr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodCad_pjr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_pjr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_pjr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' Set once in the constructor and shared with the tear-off and with other wrappers of the
        ''' same join.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' Created on first TearOff access for this wrapper only.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
#End Region

    End Class
#End Region

End Class
