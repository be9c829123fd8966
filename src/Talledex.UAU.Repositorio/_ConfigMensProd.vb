' Maps rows of the ConfigMensProd table onto typed properties over a recordset held by the base
' class, and builds the SQL text and parameters that the base class runs to insert, update, delete
' and load those rows. The nested Where, Aggregate and Joins helpers register query parts on the
' base Query when their column properties are read. They cache those parts until a reset, while
' their TearOff objects let a caller register parts directly. Parameters supplies an ADO parameter
' per column, and CreateParameters appends all seven in a fixed order that the positional
' placeholders of the insert rely on. The info-based AddNew, Insert and Alter run ValidaDados
' before acting, and Delete also removes the matching row from the loaded recordset.
#Region "Imports"
Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
#End Region
''' <summary>
''' The class is MustInherit, so it is used through a derived type such as the ConfigMensProd built
''' in Delete. Every SQL string and where registration here takes its table name from QuerySource,
''' which the constructor sets.
''' </summary>
Public MustInherit Class _ConfigMensProd
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one slot per column, each starting as Nothing. Every typed accessor passes its slot
    ''' and the literal column name to MyBase.GetField, so these slots are per entity instance and
    ''' not shared.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause
        ''' <summary>
        ''' Kept as a BusinessEntity so the tear-off properties can reach its Query and QuerySource
        ''' when they register conditions.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and then reused. The tear-off keeps only a back reference to this
        ''' clause, so one instance per clause is enough.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Every read of a tear-off property builds a fresh WhereParameter and adds it to the
        ''' entity's query, so reading TearOff.Empresa_cmp twice registers two separate Empresa_cmp
        ''' conditions. The cached properties of WhereClause go through here once per column and
        ''' then reuse what they got.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cmp() As WhereParameter
                Get
                    ' The condition pairs the column name with a new Parameters.Empresa_cmp object
                    ' and defaults to Operand.Equal. The same shape repeats for each column below,
                    ' with only the column changing.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cmp, Parameters.Empresa_cmp, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property
                    ' changes the query. QuerySource tells the query which table the condition
                    ' belongs to.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTexto_cmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTexto_cmp, Parameters.NumTexto_cmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProd_cmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProd_cmp, Parameters.NumProd_cmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Personal_cmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Personal_cmp, Parameters.Personal_cmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Padrao_cmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Padrao_cmp, Parameters.Padrao_cmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TextoCont_cmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TextoCont_cmp, Parameters.TextoCont_cmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDoc_cmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDoc_cmp, Parameters.TipoDoc_cmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read creates and registers the Empresa_cmp condition through the tear-off, and
        ''' later reads return that same object, so repeated access never adds a duplicate. After
        ''' WhereClauseReset, the next read registers a new condition.
        ''' </summary>
        Public ReadOnly Property Empresa_cmp() As WhereParameter
            Get
                If _Empresa_cmp_W Is Nothing Then
                    _Empresa_cmp_W = TearOff.Empresa_cmp
                End If
                Return _Empresa_cmp_W
            End Get
        End Property

        Public ReadOnly Property NumTexto_cmp() As WhereParameter
            Get
                If _NumTexto_cmp_W Is Nothing Then
                    _NumTexto_cmp_W = TearOff.NumTexto_cmp
                End If
                Return _NumTexto_cmp_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern as Empresa_cmp: one registration per reset cycle, then the cached
        ''' object is returned.
        ''' </summary>
        Public ReadOnly Property NumProd_cmp() As WhereParameter
            Get
                If _NumProd_cmp_W Is Nothing Then
                    _NumProd_cmp_W = TearOff.NumProd_cmp
                End If
                Return _NumProd_cmp_W
            End Get
        End Property

        Public ReadOnly Property Personal_cmp() As WhereParameter
            Get
                If _Personal_cmp_W Is Nothing Then
                    _Personal_cmp_W = TearOff.Personal_cmp
                End If
                Return _Personal_cmp_W
            End Get
        End Property

        Public ReadOnly Property Padrao_cmp() As WhereParameter
            Get
                If _Padrao_cmp_W Is Nothing Then
                    _Padrao_cmp_W = TearOff.Padrao_cmp
                End If
                Return _Padrao_cmp_W
            End Get
        End Property

        Public ReadOnly Property TextoCont_cmp() As WhereParameter
            Get
                If _TextoCont_cmp_W Is Nothing Then
                    _TextoCont_cmp_W = TearOff.TextoCont_cmp
                End If
                Return _TextoCont_cmp_W
            End Get
        End Property

        Public ReadOnly Property TipoDoc_cmp() As WhereParameter
            Get
                If _TipoDoc_cmp_W Is Nothing Then
                    _TipoDoc_cmp_W = TearOff.TipoDoc_cmp
                End If
                Return _TipoDoc_cmp_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means no condition has been registered through the
        ''' cached property since the clause was created or last reset.
        ''' </summary>
        Private _Empresa_cmp_W As WhereParameter = Nothing
        Private _NumTexto_cmp_W As WhereParameter = Nothing
        Private _NumProd_cmp_W As WhereParameter = Nothing
        Private _Personal_cmp_W As WhereParameter = Nothing
        Private _Padrao_cmp_W As WhereParameter = Nothing
        Private _TextoCont_cmp_W As WhereParameter = Nothing
        Private _TipoDoc_cmp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached slots and then flushes the query's where list. Both halves are needed:
        ''' clearing only the cache would leave the old conditions in the query, and flushing only
        ''' the query would leave the properties returning flushed objects instead of registering
        ''' new ones.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_cmp_W = Nothing
            _NumTexto_cmp_W = Nothing
            _NumProd_cmp_W = Nothing
            _Personal_cmp_W = Nothing
            _Padrao_cmp_W = Nothing
            _TextoCont_cmp_W = Nothing
            _TipoDoc_cmp_W = Nothing
            ' Conditions added straight through TearOff have no cache slot here, so this call is
            ' the only step in the reset that can affect them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created lazily with this entity as its owner and kept for the entity's lifetime. Cached
    ''' conditions therefore persist across reads of Where until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors the where machinery for aggregates. Cached properties register one
    ''' AggregateParameter per column on first read, the tear-off registers a new one on every read,
    ''' and AggregateClauseReset drops both the cache and the query's aggregate list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first use and reused. Its properties add a new aggregate to the query on each
        ''' read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_cmp() As AggregateParameter
                Get
                    ' Unlike the where version, no operand or table source is given. The parameter
                    ' is built from the column name and a fresh Parameters object and is then
                    ' added to the query's aggregate list.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cmp, Parameters.Empresa_cmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTexto_cmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTexto_cmp, Parameters.NumTexto_cmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProd_cmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_cmp, Parameters.NumProd_cmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Personal_cmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Personal_cmp, Parameters.Personal_cmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Padrao_cmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Padrao_cmp, Parameters.Padrao_cmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TextoCont_cmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TextoCont_cmp, Parameters.TextoCont_cmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDoc_cmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDoc_cmp, Parameters.TipoDoc_cmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' First read registers an aggregate for Empresa_cmp through the tear-off, and later reads
        ''' return the same object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_cmp() As AggregateParameter
            Get
                If _Empresa_cmp_W Is Nothing Then
                    _Empresa_cmp_W = TearOff.Empresa_cmp
                End If
                Return _Empresa_cmp_W
            End Get
        End Property

        Public ReadOnly Property NumTexto_cmp() As AggregateParameter
            Get
                If _NumTexto_cmp_W Is Nothing Then
                    _NumTexto_cmp_W = TearOff.NumTexto_cmp
                End If
                Return _NumTexto_cmp_W
            End Get
        End Property

        Public ReadOnly Property NumProd_cmp() As AggregateParameter
            Get
                If _NumProd_cmp_W Is Nothing Then
                    _NumProd_cmp_W = TearOff.NumProd_cmp
                End If
                Return _NumProd_cmp_W
            End Get
        End Property

        Public ReadOnly Property Personal_cmp() As AggregateParameter
            Get
                If _Personal_cmp_W Is Nothing Then
                    _Personal_cmp_W = TearOff.Personal_cmp
                End If
                Return _Personal_cmp_W
            End Get
        End Property

        Public ReadOnly Property Padrao_cmp() As AggregateParameter
            Get
                If _Padrao_cmp_W Is Nothing Then
                    _Padrao_cmp_W = TearOff.Padrao_cmp
                End If
                Return _Padrao_cmp_W
            End Get
        End Property

        Public ReadOnly Property TextoCont_cmp() As AggregateParameter
            Get
                If _TextoCont_cmp_W Is Nothing Then
                    _TextoCont_cmp_W = TearOff.TextoCont_cmp
                End If
                Return _TextoCont_cmp_W
            End Get
        End Property

        Public ReadOnly Property TipoDoc_cmp() As AggregateParameter
            Get
                If _TipoDoc_cmp_W Is Nothing Then
                    _TipoDoc_cmp_W = TearOff.TipoDoc_cmp
                End If
                Return _TipoDoc_cmp_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing in a slot means that column has no aggregate registered through the cached
        ''' property in the current reset cycle.
        ''' </summary>
        Private _Empresa_cmp_W As AggregateParameter = Nothing
        Private _NumTexto_cmp_W As AggregateParameter = Nothing
        Private _NumProd_cmp_W As AggregateParameter = Nothing
        Private _Personal_cmp_W As AggregateParameter = Nothing
        Private _Padrao_cmp_W As AggregateParameter = Nothing
        Private _TextoCont_cmp_W As AggregateParameter = Nothing
        Private _TipoDoc_cmp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same order as WhereClauseReset: the cached slots are cleared first, then
        ''' FlushAggregateParameters runs, so the next property read registers a fresh aggregate
        ''' instead of returning a flushed one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_cmp_W = Nothing
            _NumTexto_cmp_W = Nothing
            _NumProd_cmp_W = Nothing
            _Personal_cmp_W = Nothing
            _Padrao_cmp_W = Nothing
            _TextoCont_cmp_W = Nothing
            _TipoDoc_cmp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity and reused, so its cached aggregate parameters live until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Joins"
    ''' <summary>
    ''' Quick access to the columns that may be used in joined queries.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Wraps one JoinParameter taken from the Joins list without owning it. JoinsProxy builds a
        ''' new JoinClause around the same JoinParameter on every alias lookup.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off receives the JoinParameter itself rather than this clause, so its lookups
        ''' and additions go straight to that parameter's JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column to the ResultColumn collection of the joinparameter.
        ''' </summary>
        ''' <param name="ColumnName">Name of the column.</param>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Passes the name through unchanged to the JoinParameter, which keeps the list of
            ' columns returned from the joined table.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears the ResultColumn collection of the joinparameter.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the ColumnName/JoinCondition list of the joinparameter.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Empties the conditions dictionary and the cached slots together. Otherwise a cached
            ' property would keep returning a condition that is no longer in JoinConditions. The
            ' method is Protected, so only a derived clause can call it.
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_cmp_J = Nothing
            Me._NumTexto_cmp_J = Nothing
            Me._NumProd_cmp_J = Nothing
            Me._Personal_cmp_J = Nothing
            Me._Padrao_cmp_J = Nothing
            Me._TextoCont_cmp_J = Nothing
            Me._TipoDoc_cmp_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a column to the Where/JoinCondition collection of the joinparameter.
        ''' </summary>
        ''' <param name="ColumnParameter">Parameter/Column to add to the where join collection.</param>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Builds the dictionary key for the condition, then returns the existing entry or adds
            ' a new one. A second call for the same column and the same left clause therefore
            ' returns the first condition unchanged, even if a different Operand is passed.
            Dim ColumnName As String

            'If Nothing then this is the root join condition else we build the string that points to the left join table.
            If FromJoinClause Is Nothing Then
                ' In the root case, "@NumProd_cmp" becomes "NumProd_cmp". That is the same bare
                ' key the tear-off properties use, so a root call and a tear-off read for that
                ' column share one condition.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: with a left clause whose JoinedAlias is "P" and the parameter
                ' "@NumProd_cmp", the key becomes "[P].[NumProd_cmp]". The brackets form a
                ' qualified column reference and keep this key distinct from the bare root key.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' See if we already have a condition for this column
            Dim condition As JoinCondition

            ' On a duplicate request, the stored condition is returned as is. The Operand given in
            ' this later call has no effect on it.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                condition = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' A new condition gets an empty string and Nothing for its trailing arguments. The
                ' tear-off properties pass "ConfigMensProd" in the last position instead.
                condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' Goes through the tear-off on first read, which itself reuses any condition already keyed
        ''' "Empresa_cmp", and then caches the result in this clause instance only.
        ''' </summary>
        Public ReadOnly Property Empresa_cmp() As JoinCondition
            Get
                If Me._Empresa_cmp_J Is Nothing Then
                    Me._Empresa_cmp_J = Me.TearOff.Empresa_cmp
                End If
                Return Me._Empresa_cmp_J
            End Get
        End Property

        Public ReadOnly Property NumTexto_cmp() As JoinCondition
            Get
                If Me._NumTexto_cmp_J Is Nothing Then
                    Me._NumTexto_cmp_J = Me.TearOff.NumTexto_cmp
                End If
                Return Me._NumTexto_cmp_J
            End Get
        End Property

        Public ReadOnly Property NumProd_cmp() As JoinCondition
            Get
                If Me._NumProd_cmp_J Is Nothing Then
                    Me._NumProd_cmp_J = Me.TearOff.NumProd_cmp
                End If
                Return Me._NumProd_cmp_J
            End Get
        End Property

        Public ReadOnly Property Personal_cmp() As JoinCondition
            Get
                If Me._Personal_cmp_J Is Nothing Then
                    Me._Personal_cmp_J = Me.TearOff.Personal_cmp
                End If
                Return Me._Personal_cmp_J
            End Get
        End Property

        Public ReadOnly Property Padrao_cmp() As JoinCondition
            Get
                If Me._Padrao_cmp_J Is Nothing Then
                    Me._Padrao_cmp_J = Me.TearOff.Padrao_cmp
                End If
                Return Me._Padrao_cmp_J
            End Get
        End Property

        Public ReadOnly Property TextoCont_cmp() As JoinCondition
            Get
                If Me._TextoCont_cmp_J Is Nothing Then
                    Me._TextoCont_cmp_J = Me.TearOff.TextoCont_cmp
                End If
                Return Me._TextoCont_cmp_J
            End Get
        End Property

        Public ReadOnly Property TipoDoc_cmp() As JoinCondition
            Get
                If Me._TipoDoc_cmp_J Is Nothing Then
                    Me._TipoDoc_cmp_J = Me.TearOff.TipoDoc_cmp
                End If
                Return Me._TipoDoc_cmp_J
            End Get
        End Property


        ' These are for the convenience functions on the Join Condition
        Private _Empresa_cmp_J As JoinCondition = Nothing

        Private _NumTexto_cmp_J As JoinCondition = Nothing

        Private _NumProd_cmp_J As JoinCondition = Nothing

        Private _Personal_cmp_J As JoinCondition = Nothing

        Private _Padrao_cmp_J As JoinCondition = Nothing

        Private _TextoCont_cmp_J As JoinCondition = Nothing

        Private _TipoDoc_cmp_J As JoinCondition = Nothing

        ''' <summary>
        ''' Belongs to the joins list that the query holds. This class only reads and edits that
        ''' parameter's conditions and result columns.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter


        ''' <summary>
        ''' Each property looks up the column's bare name in JoinConditions and returns the existing
        ''' condition if one is there. Only when it is absent does the property build a new
        ''' condition with Operand.Equal and add it. Unlike the where tear-off, reading a join
        ''' tear-off property twice therefore gives back the same object.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cmp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The bare key "Empresa_cmp" equals what AddJoinCondition builds for a root
                    ' call with Parameters.Empresa_cmp, so the two paths find each other's
                    ' conditions.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_cmp)
                    Else
                        ' The last argument names this table, "ConfigMensProd", as a literal
                        ' rather than through QuerySource.
                        where = New JoinCondition(ColumnNames.Empresa_cmp, Parameters.Empresa_cmp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTexto_cmp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTexto_cmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumTexto_cmp)
                    Else
                        where = New JoinCondition(ColumnNames.NumTexto_cmp, Parameters.NumTexto_cmp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProd_cmp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProd_cmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumProd_cmp)
                    Else
                        where = New JoinCondition(ColumnNames.NumProd_cmp, Parameters.NumProd_cmp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Personal_cmp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Personal_cmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.Personal_cmp)
                    Else
                        where = New JoinCondition(ColumnNames.Personal_cmp, Parameters.Personal_cmp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Padrao_cmp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Padrao_cmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.Padrao_cmp)
                    Else
                        where = New JoinCondition(ColumnNames.Padrao_cmp, Parameters.Padrao_cmp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TextoCont_cmp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TextoCont_cmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.TextoCont_cmp)
                    Else
                        where = New JoinCondition(ColumnNames.TextoCont_cmp, Parameters.TextoCont_cmp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDoc_cmp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoDoc_cmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoDoc_cmp)
                    Else
                        where = New JoinCondition(ColumnNames.TipoDoc_cmp, Parameters.TipoDoc_cmp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Helper class to return the JoinedAlias clause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter


        ''' <summary>
        ''' Helper class to return the JoinedAlias clause.
        ''' </summary>
        ''' <param name="JoinedAlias">A string that should match the list of aliases set in the collection.</param>
        ''' <returns>A JoinClause</returns>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Shadows hides the base indexer, so a lookup through a JoinsProxy reference
                ' yields a new JoinClause each time. The cached slots filled through one lookup
                ' are not seen by the next. An alias that is not in the list gives Nothing instead
                ' of raising an error.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Stays Nothing until Joins is first read. It is then the same list object the query received
    ''' through SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The first access creates the proxy and calls Query.SetJoins once, so the query and this
    ''' entity share one list. Later accesses return that list without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Builds a positional INSERT from the parameters that CreateParameters appends, so the column
    ''' list and the "?" markers come from the same collection.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim paramList As StringBuilder = New StringBuilder()
        Dim paramNamesList As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' Each parameter name loses its "@" and is bracketed, and one "?" is added per parameter.
        ' Because ADO binds "?" markers by position, the column list stays aligned with the values
        ' only because both come from this single loop over cmd.Parameters.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            paramList.Append("[")
            paramList.Append(p.Name.Replace("@", ""))
            paramList.Append("],")
            paramNamesList.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With the seven
        ' parameters, the text reads INSERT INTO [ConfigMensProd]
        ' ([Empresa_cmp],[NumTexto_cmp],...,[TipoDoc_cmp]) VALUES (?,?,?,?,?,?,?). The lists are
        ' never empty, because CreateParameters always appends seven.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, paramList.ToString(0, paramList.Length - 1), paramNamesList.ToString(0, paramNamesList.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert. The SQL text comes from the base GetSQLUpdate,
    ''' which receives the parameter collection to work from.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key columns are appended. CriaDeclaracaoParametros turns them into text that
    ''' is placed before the DELETE statement, which is concatenated after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_cmp)
        cmd.Parameters.Append(Parameters.NumTexto_cmp)
        cmd.Parameters.Append(Parameters.NumProd_cmp)
        cmd.Parameters.Append(Parameters.TipoDoc_cmp)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The table name is bracketed, and the filter text is produced by the base
        ' GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends in the fixed order Empresa, NumTexto, NumProd, Personal, Padrao, TextoCont, TipoDoc.
    ''' Both the insert and the update use this order, and reordering these lines reorders the
    ''' columns of the generated INSERT.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_cmp)
        cmd.Parameters.Append(Parameters.NumTexto_cmp)
        cmd.Parameters.Append(Parameters.NumProd_cmp)
        cmd.Parameters.Append(Parameters.Personal_cmp)
        cmd.Parameters.Append(Parameters.Padrao_cmp)
        cmd.Parameters.Append(Parameters.TextoCont_cmp)
        cmd.Parameters.Append(Parameters.TipoDoc_cmp)
    End Sub

    ''' <summary>
    ''' Lists the four key columns. LoadByPrimaryKey, both Delete overloads and the FindByPrimaryKey
    ''' lookups in AddNew and Delete all work with these same four values.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_cmp", "NumProd_cmp", "NumTexto_cmp", "TipoDoc_cmp"}
    End Function

    Public Sub New()
        ' QuerySource supplies the table name for every SQL string built here and for each where
        ' condition registered through the tear-off.
        Me.QuerySource = "ConfigMensProd"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. AddNew(info) calls MyBase.AddNew directly, so it does not pass
    ''' through this override or through any override of it in a derived class.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim listParameters As ListDictionary = Nothing
        ' Loads every row and passes Nothing as the parameter list. Unlike the other statements in
        ' this class, the table name is not bracketed.
        Dim sql As String = "SELECT * FROM " & Me.QuerySource
        Return MyBase.LoadFromSql(sql, listParameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Takes the key columns typed as Int16, Int32, Int32 and Byte, matching the SmallInt, Int and
    ''' TinyInt types in Parameters. The values are stored in the dictionary keyed by freshly
    ''' created Parameter objects.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_cmp As Int16, ByVal NumProd_cmp As Int32, ByVal NumTexto_cmp As Int32, ByVal TipoDoc_cmp As Byte) As Boolean
        Dim listParameters As ListDictionary = New ListDictionary()
        Dim sqlPkWhere As String = ""

        listParameters.Add(Parameters.Empresa_cmp, Empresa_cmp)
        listParameters.Add(Parameters.NumTexto_cmp, NumTexto_cmp)
        listParameters.Add(Parameters.NumProd_cmp, NumProd_cmp)
        listParameters.Add(Parameters.TipoDoc_cmp, TipoDoc_cmp)

        ' Builds the leading text for the statement from the same dictionary that is later passed
        ' to LoadFromSql.
        Dim sqlDeclareParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        ' At this point sqlPkWhere is still "", so sql ends with "WHERE ". The filter is fetched
        ' on the next line and joined only in the LoadFromSql call, so sql alone never holds the
        ' complete statement.
        Dim sql As String = sqlDeclareParameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlPkWhere
        sqlPkWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & sqlPkWhere, listParameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Use this to strongly reference the table columns from outside the class.
    ''' </summary>
    ''' <returns>The ColumnNamesCOM object.</returns>
    Public Function ColumnNamesCOM() As ConfigMensProdColumnNames
        ' A single ConfigMensProdColumnNames is created on the first call and returned on every
        ' later call for this entity.
        If _columnNamesCom Is Nothing Then
            _columnNamesCom = New ConfigMensProdColumnNames()
        End If
        Return _columnNamesCom
    End Function

    Private _columnNamesCom As ConfigMensProdColumnNames

    ''' <summary>
    ''' Summary of Empresa_cmp 
    ''' Máximum length is 2
    ''' Decimal precision is 0
    ''' Decimal scale is 0
    ''' </summary>
    Public Overridable Property Empresa_cmp() As Int16
        Get
            ' The getter and setter both pass the MyFields slot and the literal "Empresa_cmp" to
            ' GetField. That literal equals ColumnNames.Empresa_cmp, which the string accessor
            ' below uses for its null checks.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cmp, "Empresa_cmp"))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cmp, "Empresa_cmp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Summary of NumTexto_cmp 
    ''' Máximum length is 4
    ''' Decimal precision is 0
    ''' Decimal scale is 0
    ''' </summary>
    Public Overridable Property NumTexto_cmp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumTexto_cmp, "NumTexto_cmp"))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumTexto_cmp, "NumTexto_cmp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Summary of NumProd_cmp 
    ''' Máximum length is 4
    ''' Decimal precision is 0
    ''' Decimal scale is 0
    ''' </summary>
    Public Overridable Property NumProd_cmp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProd_cmp, "NumProd_cmp"))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumProd_cmp, "NumProd_cmp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Summary of Personal_cmp 
    ''' Máximum length is 1
    ''' Decimal precision is 0
    ''' Decimal scale is 0
    ''' </summary>
    Public Overridable Property Personal_cmp() As [Byte]
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Personal_cmp, "Personal_cmp"))
        End Get
        Set(ByVal value As [Byte])
            MyBase.SetByte(MyBase.GetField(fields.Personal_cmp, "Personal_cmp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Summary of Padrao_cmp 
    ''' Máximum length is 1
    ''' Decimal precision is 0
    ''' Decimal scale is 0
    ''' </summary>
    Public Overridable Property Padrao_cmp() As [Byte]
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Padrao_cmp, "Padrao_cmp"))
        End Get
        Set(ByVal value As [Byte])
            MyBase.SetByte(MyBase.GetField(fields.Padrao_cmp, "Padrao_cmp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Summary of TextoCont_cmp 
    ''' Máximum length is 1073741823
    ''' Decimal precision is 0
    ''' Decimal scale is 0
    ''' </summary>
    Public Overridable Property TextoCont_cmp() As String
        Get
            ' Matches the NText parameter in Parameters, whose size is 1073741823. It is also the
            ' only column ValidaDadosNotNull checks.
            Return MyBase.GetString(MyBase.GetField(fields.TextoCont_cmp, "TextoCont_cmp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.TextoCont_cmp, "TextoCont_cmp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Summary of TipoDoc_cmp 
    ''' Máximum length is 1
    ''' Decimal precision is 0
    ''' Decimal scale is 0
    ''' </summary>
    Public Overridable Property TipoDoc_cmp() As [Byte]
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoDoc_cmp, "TipoDoc_cmp"))
        End Get
        Set(ByVal value As [Byte])
            MyBase.SetByte(MyBase.GetField(fields.TipoDoc_cmp, "TipoDoc_cmp"), value)
        End Set
    End Property


    ''' <summary>
    ''' Summary of Empresa_cmp
    ''' When read, a "null" value returns an empty string
    ''' When set, empty string is for the system "null" value and sets to "null"
    ''' </summary>
    Public Overridable Property s_Empresa_cmp() As String
        Get
            ' The null test uses the column name rather than the cached field, so a null column
            ' reads as "" without calling GetShortAsString.
            If Me.IsColumnNull(ColumnNames.Empresa_cmp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cmp, "Empresa_cmp"))
            End If
        End Get
        Set(ByVal value As String)
            ' Only the exact empty string means null. For example, "" sets Empresa_cmp to null,
            ' while "12" is converted by SetShortAsString and stored through the typed Empresa_cmp
            ' setter. A string made of spaces goes to the conversion, not to the null branch.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_cmp)
            Else
                Me.Empresa_cmp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Summary of NumTexto_cmp
    ''' When read, a "null" value returns an empty string
    ''' When set, empty string is for the system "null" value and sets to "null"
    ''' </summary>
    Public Overridable Property s_NumTexto_cmp() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumTexto_cmp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTexto_cmp, "NumTexto_cmp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumTexto_cmp)
            Else
                ' The converted value is assigned through the typed NumTexto_cmp property, so any
                ' override of that property in a derived class also runs here.
                Me.NumTexto_cmp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Summary of NumProd_cmp
    ''' When read, a "null" value returns an empty string
    ''' When set, empty string is for the system "null" value and sets to "null"
    ''' </summary>
    Public Overridable Property s_NumProd_cmp() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProd_cmp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProd_cmp, "NumProd_cmp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumProd_cmp)
            Else
                Me.NumProd_cmp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Summary of Personal_cmp
    ''' When read, a "null" value returns an empty string
    ''' When set, empty string is for the system "null" value and sets to "null"
    ''' </summary>
    Public Overridable Property s_Personal_cmp() As String
        Get
            If Me.IsColumnNull(ColumnNames.Personal_cmp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Personal_cmp, "Personal_cmp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Personal_cmp)
            Else
                ' Personal_cmp is a Byte, so the converted value has to fit that type before it
                ' reaches the typed setter.
                Me.Personal_cmp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Summary of Padrao_cmp
    ''' When read, a "null" value returns an empty string
    ''' When set, empty string is for the system "null" value and sets to "null"
    ''' </summary>
    Public Overridable Property s_Padrao_cmp() As String
        Get
            If Me.IsColumnNull(ColumnNames.Padrao_cmp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Padrao_cmp, "Padrao_cmp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Padrao_cmp)
            Else
                Me.Padrao_cmp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Summary of TextoCont_cmp
    ''' When read, a "null" value returns an empty string
    ''' When set, empty string is for the system "null" value and sets to "null"
    ''' </summary>
    Public Overridable Property s_TextoCont_cmp() As String
        Get
            If Me.IsColumnNull(ColumnNames.TextoCont_cmp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TextoCont_cmp, "TextoCont_cmp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TextoCont_cmp)
            Else
                ' For text, any non-empty value, including spaces, is stored as given. Only ""
                ' becomes null, so an empty text cannot be stored through this property.
                Me.TextoCont_cmp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Summary of TipoDoc_cmp
    ''' When read, a "null" value returns an empty string
    ''' When set, empty string is for the system "null" value and sets to "null"
    ''' </summary>
    Public Overridable Property s_TipoDoc_cmp() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoDoc_cmp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoDoc_cmp, "TipoDoc_cmp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoDoc_cmp)
            Else
                ' TipoDoc_cmp is a key column. Setting it to null here changes a value that the
                ' key-based lookups in AddNew and Delete compare against.
                Me.TipoDoc_cmp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Positions the cursor by stepping forward from where Rewind leaves it, so the cost grows
    ''' with Index. An Index at or past RowCount steps RowCount - 1 times and leaves the cursor
    ''' on the last row. An Index of zero or less only rewinds. For example, with 10 rows
    ''' Item(3) makes three MoveNext calls and lands on the fourth row, while Item(15) makes
    ''' nine.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Wraps ValidaDadosNotNull. Insert, Alter and AddNew(info) call it before touching the base
    ''' class or the recordset, so a failure stops them before any change is made.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigMensProdInfo As ConfigMensProdInfo)
        Try
            ValidaDadosNotNull(objConfigMensProdInfo)
        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its original stack trace.
            ' The other methods below use the same pattern.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_cmp As Int16, ByVal NumProd_cmp As Int32, ByVal NumTexto_cmp As Int32, ByVal TipoDoc_cmp As Byte)
    End Sub

    ''' <summary>
    ''' Only TextoCont_cmp is checked against Nothing. Failing names accumulate with a trailing
    ''' comma, for example "TextoCont_cmp,", and that list becomes the second argument of
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigMensProdInfo As ConfigMensProdInfo)
        Dim camposInvalidos As String = ""
        Try
            If objConfigMensProdInfo.TextoCont_cmp Is Nothing Then
                camposInvalidos &= "TextoCont_cmp,"
            End If
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as an upsert on the loaded recordset. If a loaded row already has the same four key
    ''' values, that row is overwritten instead of a second one being added. All seven columns are
    ''' then written to whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigMensProdInfo As ConfigMensProdInfo)
        Try
            ValidaDados(objConfigMensProdInfo)
            ' With no rows loaded, the key search is skipped and a new row is added straight away.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objConfigMensProdInfo)
                ' EOF after FindByPrimaryKey means no loaded row matched, so a new row is added.
                ' Otherwise the cursor stays on the match. DefaultView is cast to RecordsetClass
                ' to read EOF.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.Empresa_cmp = objConfigMensProdInfo.Empresa_cmp
            Me.NumTexto_cmp = objConfigMensProdInfo.NumTexto_cmp
            Me.NumProd_cmp = objConfigMensProdInfo.NumProd_cmp
            Me.Personal_cmp = objConfigMensProdInfo.Personal_cmp
            Me.Padrao_cmp = objConfigMensProdInfo.Padrao_cmp
            Me.TextoCont_cmp = objConfigMensProdInfo.TextoCont_cmp
            Me.TipoDoc_cmp = objConfigMensProdInfo.TipoDoc_cmp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so a missing TextoCont_cmp raises ExceptionValoresInvalidos before
    ''' MyBase.Insert receives the info.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objConfigMensProdInfo As ConfigMensProdInfo)
        Try
            ValidaDados(objConfigMensProdInfo)
            MyBase.Insert(objConfigMensProdInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validate-then-delegate order as Insert, with the info handed to MyBase.Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objConfigMensProdInfo As ConfigMensProdInfo)
        Try
            ValidaDados(objConfigMensProdInfo)
            MyBase.Alter(objConfigMensProdInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info carrying only the four key values and routes it through Delete(info). The
    ''' delete path never calls ValidaDados, so the non-key fields left unset here do not trigger
    ''' the TextoCont_cmp check.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_cmp As Int16, ByVal NumProd_cmp As Int32, ByVal NumTexto_cmp As Int32, ByVal TipoDoc_cmp As Byte)
        Try
            ValidaDELETE(Empresa_cmp, NumProd_cmp, NumTexto_cmp, TipoDoc_cmp)
            Dim objConfigMensProdInfo As ConfigMensProdInfo = New ConfigMensProdInfo()
            objConfigMensProdInfo.Empresa_cmp = Empresa_cmp
            objConfigMensProdInfo.NumTexto_cmp = NumTexto_cmp
            objConfigMensProdInfo.NumProd_cmp = NumProd_cmp
            objConfigMensProdInfo.TipoDoc_cmp = TipoDoc_cmp
            Delete(objConfigMensProdInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base delete, mirrors the removal in the loaded recordset so the rows in memory
    ''' stay in step. It stores the cursor position and filter, finds the row by key, deletes it and
    ''' accepts the change, and then restores the position and filter.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objConfigMensProdInfo As ConfigMensProdInfo)
        Dim objConfigMensProd As ConfigMensProd = New ConfigMensProd()
        Try
            ValidaDELETE(objConfigMensProdInfo.Empresa_cmp, objConfigMensProdInfo.NumProd_cmp, objConfigMensProdInfo.NumTexto_cmp, objConfigMensProdInfo.TipoDoc_cmp)
            MyBase.Delete(objConfigMensProdInfo)
            ' With no rows loaded, there is nothing to mirror, and only the base delete takes
            ' effect.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate info holding only the four key values is used for the lookup,
                ' matching the key-only info that the other Delete overload builds.
                Dim objChave As ConfigMensProdInfo = New ConfigMensProdInfo()
                objChave.Empresa_cmp = objConfigMensProdInfo.Empresa_cmp
                objChave.NumTexto_cmp = objConfigMensProdInfo.NumTexto_cmp
                objChave.NumProd_cmp = objConfigMensProdInfo.NumProd_cmp
                objChave.TipoDoc_cmp = objConfigMensProdInfo.TipoDoc_cmp
                MyBase.FindByPrimaryKey(objChave)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Deletes only the current row, then AcceptChanges on that row, so the removal
                    ' does not remain a pending change in the loaded data.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a matching row was found, so the cursor and filter saved by
                ' ArmazenarPosicaoEFiltro are put back in both cases.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. With no current row, where EOF or BOF is true,
    ''' every read is skipped. The returned info then holds default values, never Nothing.
    ''' </summary>
    Public Function GetInfoData() As ConfigMensProdInfo
        Dim objConfigMensProdInfo As ConfigMensProdInfo = New ConfigMensProdInfo()
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objConfigMensProdInfo.Empresa_cmp = Me.Empresa_cmp
            objConfigMensProdInfo.NumTexto_cmp = Me.NumTexto_cmp
            objConfigMensProdInfo.NumProd_cmp = Me.NumProd_cmp
            objConfigMensProdInfo.Personal_cmp = Me.Personal_cmp
            objConfigMensProdInfo.Padrao_cmp = Me.Padrao_cmp
            objConfigMensProdInfo.TextoCont_cmp = Me.TextoCont_cmp
            objConfigMensProdInfo.TipoDoc_cmp = Me.TipoDoc_cmp
        End If
        Return objConfigMensProdInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, and nothing is cached here. The "@"
    ''' prefix on each name is the one that GetInsertCommand and AddJoinCondition strip to recover
    ''' the column name. Fixed-width types pass a size of 0, and the NText column passes 1073741823.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_cmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cmp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumTexto_cmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTexto_cmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProd_cmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProd_cmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Personal_cmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Personal_cmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Padrao_cmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Padrao_cmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TextoCont_cmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TextoCont_cmp", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property TipoDoc_cmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoDoc_cmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' ComClass exposes these names to COM as instance properties, reached through ColumnNamesCOM.
    ''' The ColumnNames constants below are marked ComVisible(False).
    ''' </summary>
    <ComClass()>
    Public Class ConfigMensProdColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Empresa_cmp() As String
            Get
                Return "Empresa_cmp"
            End Get
        End Property

        Public ReadOnly Property NumTexto_cmp() As String
            Get
                Return "NumTexto_cmp"
            End Get
        End Property

        Public ReadOnly Property NumProd_cmp() As String
            Get
                Return "NumProd_cmp"
            End Get
        End Property

        Public ReadOnly Property Personal_cmp() As String
            Get
                Return "Personal_cmp"
            End Get
        End Property

        Public ReadOnly Property Padrao_cmp() As String
            Get
                Return "Padrao_cmp"
            End Get
        End Property

        Public ReadOnly Property TextoCont_cmp() As String
            Get
                Return "TextoCont_cmp"
            End Get
        End Property

        Public ReadOnly Property TipoDoc_cmp() As String
            Get
                Return "TipoDoc_cmp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the keys used for where, aggregate and join conditions and for
    ''' IsColumnNull and SetColumnNull. The literals in the typed accessors and in
    ''' GetPrimaryKeyFields equal them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const Empresa_cmp As String = "Empresa_cmp"
        Public Const NumTexto_cmp As String = "NumTexto_cmp"
        Public Const NumProd_cmp As String = "NumProd_cmp"
        Public Const Personal_cmp As String = "Personal_cmp"
        Public Const Padrao_cmp As String = "Padrao_cmp"
        Public Const TextoCont_cmp As String = "TextoCont_cmp"
        Public Const TipoDoc_cmp As String = "TipoDoc_cmp"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' A per-entity holder with one UAUADODB.Field slot per column. It is private, and its only
    ''' readers are the typed accessors, which pass the slots to GetField.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_cmp As UAUADODB.Field
        Private _NumTexto_cmp As UAUADODB.Field
        Private _NumProd_cmp As UAUADODB.Field
        Private _Personal_cmp As UAUADODB.Field
        Private _Padrao_cmp As UAUADODB.Field
        Private _TextoCont_cmp As UAUADODB.Field
        Private _TipoDoc_cmp As UAUADODB.Field

        Public Property Empresa_cmp() As UAUADODB.Field
            Get
                Return _Empresa_cmp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_cmp = value
            End Set
        End Property

        Public Property NumTexto_cmp() As UAUADODB.Field
            Get
                Return _NumTexto_cmp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumTexto_cmp = value
            End Set
        End Property

        Public Property NumProd_cmp() As UAUADODB.Field
            Get
                Return _NumProd_cmp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumProd_cmp = value
            End Set
        End Property

        Public Property Personal_cmp() As UAUADODB.Field
            Get
                Return _Personal_cmp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Personal_cmp = value
            End Set
        End Property

        Public Property Padrao_cmp() As UAUADODB.Field
            Get
                Return _Padrao_cmp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Padrao_cmp = value
            End Set
        End Property

        Public Property TextoCont_cmp() As UAUADODB.Field
            Get
                Return _TextoCont_cmp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TextoCont_cmp = value
            End Set
        End Property

        Public Property TipoDoc_cmp() As UAUADODB.Field
            Get
                Return _TipoDoc_cmp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoDoc_cmp = value
            End Set
        End Property
    End Class
#End Region

End Class
