' Maps the "OrcaPlanInsumo" query source onto the SqlClientEntity base class, so rows can be
' loaded, read, edited, inserted, updated and deleted through typed members. Typed properties read
' and write the current row through the base GetField and Get/Set helpers, and the s_ variants map
' between empty strings and NULL. The nested WhereClause, AggregateClause and JoinClause build
' query conditions lazily: a tear-off object creates each parameter and registers it with the
' entity's Query or a JoinParameter, and the clause caches it until it is reset. GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand all build their parameters from the Parameters factory,
' and the first two share CreateParameters. The info-based AddNew, Insert and Alter run
' ValidaDados before handing off to the base class.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so it is used only through a derived class; the base SqlClientEntity
''' supplies row storage, the Query builder and the Get/Set helpers that every member here calls.
''' </summary>
Public MustInherit Class _OrcaPlanInsumo

    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource feeds LoadAll, LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and
        ' every WHERE parameter registration, so changing it retargets all of them. The join
        ' tear-off passes the literal "OrcaPlanInsumo" instead of this property, so both must be
        ' changed together.
        Me.QuerySource = "OrcaPlanInsumo"
    End Sub

    ''' <summary>
    ''' Created once per entity and never replaced. Each typed property passes the matching member
    ''' to MyBase.GetField together with the column name, so every property reads and writes the
    ''' current row through this one holder.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Where Clause"
#Disable Warning CC0021 ' Use nameof
    ''' <summary>
    ''' Builds WHERE conditions for this entity. Each column property creates its WhereParameter on
    ''' first read and caches it. Creating the parameter also registers it with the entity's Query,
    ''' so just reading a property adds a condition. Reading Where.Peso_opi twice registers one
    ''' parameter, while reading Where.TearOff.Peso_opi twice registers two. The second form is how
    ''' one column can appear in two conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Only the entity is stored here; its Query and QuerySource are read each time a parameter
        ''' is created, not at construction.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause and keeps no cache of its own, so every property
        ''' read on it makes a new registered parameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then


                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        ''' <summary>
        ''' The first read registers the condition with the entity's Query as a side effect. Later
        ''' reads return the same object, so operator and value settings applied through this
        ''' property all land on that single condition until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_opi() As WhereParameter
            Get
                If _Num_opi_W Is Nothing Then
                    _Num_opi_W = TearOff.Num_opi()
                End If
                Return _Num_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property NumOp_opi() As WhereParameter
            Get
                If _NumOp_opi_W Is Nothing Then
                    _NumOp_opi_W = TearOff.NumOp_opi()
                End If
                Return _NumOp_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property NumCio_opi() As WhereParameter
            Get
                If _NumCio_opi_W Is Nothing Then
                    _NumCio_opi_W = TearOff.NumCio_opi()
                End If
                Return _NumCio_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property NumPi_opi() As WhereParameter
            Get
                If _NumPi_opi_W Is Nothing Then
                    _NumPi_opi_W = TearOff.NumPi_opi()
                End If
                Return _NumPi_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property TipoAtualizacao_opi() As WhereParameter
            Get
                If _TipoAtualizacao_opi_W Is Nothing Then
                    _TipoAtualizacao_opi_W = TearOff.TipoAtualizacao_opi()
                End If
                Return _TipoAtualizacao_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        ''' <summary>
        ''' The condition built here carries a Double parameter, because Parameters.Peso_opi uses
        ''' adDouble rather than an integer type.
        ''' </summary>
        Public ReadOnly Property Peso_opi() As WhereParameter
            Get
                If _Peso_opi_W Is Nothing Then
                    _Peso_opi_W = TearOff.Peso_opi()
                End If
                Return _Peso_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property Sincronizado_opi() As WhereParameter
            Get
                If _Sincronizado_opi_W Is Nothing Then
                    _Sincronizado_opi_W = TearOff.Sincronizado_opi()
                End If
                Return _Sincronizado_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property ValorSincronizado_opi() As WhereParameter
            Get
                If _ValorSincronizado_opi_W Is Nothing Then
                    _ValorSincronizado_opi_W = TearOff.ValorSincronizado_opi()
                End If
                Return _ValorSincronizado_opi_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed. Clearing only the caches would leave the old conditions in the
        ''' query. Flushing only the query would leave the properties returning parameters that the
        ''' query no longer holds, so later settings on them would not reach the statement.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_opi_W = Nothing

            _NumOp_opi_W = Nothing

            _NumCio_opi_W = Nothing

            _NumPi_opi_W = Nothing

            _TipoAtualizacao_opi_W = Nothing

            _Peso_opi_W = Nothing

            _Sincronizado_opi_W = Nothing

            _ValorSincronizado_opi_W = Nothing

            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Nothing means "not created since the last reset". Each getter tests for it before asking
        ''' the tear-off for a new parameter.
        ''' </summary>
        Private _Num_opi_W As WhereParameter = Nothing
        Private _NumOp_opi_W As WhereParameter = Nothing
        Private _NumCio_opi_W As WhereParameter = Nothing
        Private _NumPi_opi_W As WhereParameter = Nothing
        Private _TipoAtualizacao_opi_W As WhereParameter = Nothing
        Private _Peso_opi_W As WhereParameter = Nothing
        Private _Sincronizado_opi_W As WhereParameter = Nothing
        Private _ValorSincronizado_opi_W As WhereParameter = Nothing

        ''' <summary>
        ''' Reached by the nested TearOffWhereParameter through its _clause reference; the nested
        ''' class can read this private field.
        ''' </summary>
        Private _entity As BusinessEntity

        Private _tearOff As TearOffWhereParameter
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_opi() As WhereParameter
                Get
                    ' Parameters.Num_opi calls the parameter factory on every read, so each
                    ' condition gets the parameter returned by that call rather than a shared
                    ' field.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_opi, Parameters.Num_opi)
                    ' The QuerySource is read at this moment and passed with the parameter, so the
                    ' condition is tied to whatever source the entity has when the property is
                    ' read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property NumOp_opi() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumOp_opi, Parameters.NumOp_opi)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property NumCio_opi() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCio_opi, Parameters.NumCio_opi)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property NumPi_opi() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumPi_opi, Parameters.NumPi_opi)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property TipoAtualizacao_opi() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoAtualizacao_opi, Parameters.TipoAtualizacao_opi)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property Peso_opi() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Peso_opi, Parameters.Peso_opi)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property Sincronizado_opi() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Sincronizado_opi, Parameters.Sincronizado_opi)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property ValorSincronizado_opi() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorSincronizado_opi, Parameters.ValorSincronizado_opi)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            ''' <summary>
            ''' Back-reference used only to reach the owning clause's _entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class

    End Class
#Enable Warning CC0021 ' Use nameof
#End Region

#Region "Aggregate Clause"
#Disable Warning CC0021 ' Use nameof
    ''' <summary>
    ''' Same lazy-create-and-cache pattern as WhereClause, but the parameters go to the Query's
    ''' aggregate list. AggregateClauseReset is the only way to drop both the cached objects and the
    ''' registered parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity whose Query receives the aggregate parameters when they are created.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. Reading TearOff properties directly adds a new aggregate
        ''' parameter each time, bypassing the cache below.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then


                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        ''' <summary>
        ''' The first read creates and registers an aggregate parameter for Num_opi, and later reads
        ''' return that same object. The cache field keeps the _W suffix used by WhereClause.
        ''' </summary>
        Public ReadOnly Property Num_opi() As AggregateParameter
            Get
                If _Num_opi_W Is Nothing Then
                    _Num_opi_W = TearOff.Num_opi()
                End If
                Return _Num_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property NumOp_opi() As AggregateParameter
            Get
                If _NumOp_opi_W Is Nothing Then
                    _NumOp_opi_W = TearOff.NumOp_opi()
                End If
                Return _NumOp_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property NumCio_opi() As AggregateParameter
            Get
                If _NumCio_opi_W Is Nothing Then
                    _NumCio_opi_W = TearOff.NumCio_opi()
                End If
                Return _NumCio_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property NumPi_opi() As AggregateParameter
            Get
                If _NumPi_opi_W Is Nothing Then
                    _NumPi_opi_W = TearOff.NumPi_opi()
                End If
                Return _NumPi_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property TipoAtualizacao_opi() As AggregateParameter
            Get
                If _TipoAtualizacao_opi_W Is Nothing Then
                    _TipoAtualizacao_opi_W = TearOff.TipoAtualizacao_opi()
                End If
                Return _TipoAtualizacao_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property Peso_opi() As AggregateParameter
            Get
                If _Peso_opi_W Is Nothing Then
                    _Peso_opi_W = TearOff.Peso_opi()
                End If
                Return _Peso_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property Sincronizado_opi() As AggregateParameter
            Get
                If _Sincronizado_opi_W Is Nothing Then
                    _Sincronizado_opi_W = TearOff.Sincronizado_opi()
                End If
                Return _Sincronizado_opi_W
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property ValorSincronizado_opi() As AggregateParameter
            Get
                If _ValorSincronizado_opi_W Is Nothing Then
                    _ValorSincronizado_opi_W = TearOff.ValorSincronizado_opi()
                End If
                Return _ValorSincronizado_opi_W
            End Get
        End Property

        ''' <summary>
        ''' Resets the cached aggregate parameters and flushes them from the Query for the same
        ''' reason as WhereClauseReset. After this call, the next property read registers a fresh
        ''' parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_opi_W = Nothing

            _NumOp_opi_W = Nothing

            _NumCio_opi_W = Nothing

            _NumPi_opi_W = Nothing

            _TipoAtualizacao_opi_W = Nothing

            _Peso_opi_W = Nothing

            _Sincronizado_opi_W = Nothing

            _ValorSincronizado_opi_W = Nothing

            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Nothing means not yet created since construction or the last AggregateClauseReset.
        ''' </summary>
        Private _Num_opi_W As AggregateParameter = Nothing
        Private _NumOp_opi_W As AggregateParameter = Nothing
        Private _NumCio_opi_W As AggregateParameter = Nothing
        Private _NumPi_opi_W As AggregateParameter = Nothing
        Private _TipoAtualizacao_opi_W As AggregateParameter = Nothing
        Private _Peso_opi_W As AggregateParameter = Nothing
        Private _Sincronizado_opi_W As AggregateParameter = Nothing
        Private _ValorSincronizado_opi_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity

        Private _tearOff As TearOffAggregateParameter
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property Num_opi() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_opi, Parameters.Num_opi)
                    ' Registration happens before the parameter is returned, so the caller's later
                    ' changes to aggParam act on the object the Query already holds.
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property NumOp_opi() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumOp_opi, Parameters.NumOp_opi)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property NumCio_opi() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCio_opi, Parameters.NumCio_opi)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property NumPi_opi() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumPi_opi, Parameters.NumPi_opi)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property TipoAtualizacao_opi() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoAtualizacao_opi, Parameters.TipoAtualizacao_opi)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property Peso_opi() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Peso_opi, Parameters.Peso_opi)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property Sincronizado_opi() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Sincronizado_opi, Parameters.Sincronizado_opi)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property ValorSincronizado_opi() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorSincronizado_opi, Parameters.ValorSincronizado_opi)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

    End Class

#Enable Warning CC0021 ' Use nameof

#End Region

#Region "Join Clause"
#Disable Warning CC0021 ' Use nameof
    ''' <summary>
    ''' Wraps one JoinParameter, which is an entry of the JoinsProxy list, rather than the entity.
    ''' Conditions are stored in that JoinParameter's JoinConditions dictionary. The _*_J fields
    ''' only cache them for this JoinClause instance. The JoinsProxy indexer builds a new JoinClause
    ''' on every read, so the caches are short-lived, but the tear-off finds existing conditions by
    ''' column name, so a later JoinClause for the same alias gets the same objects back.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Holds the JoinParameter that every method of this clause reads or changes.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Unlike the other clauses, the tear-off is given the JoinParameter itself, not Me,
        ''' because all of its state lives there.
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
        ''' Forwarded to the JoinParameter's list of result columns taken from the joined table;
        ''' nothing is stored in this clause.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties that result-column list on the JoinParameter; join conditions are not affected.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition from the underlying join parameter. The conditions cached in
        ''' this clause's properties are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the dictionary alone would leave the properties returning conditions that
            ' are no longer in it.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_opi_J = Nothing
            Me._NumOp_opi_J = Nothing
            Me._NumCio_opi_J = Nothing
            Me._NumPi_opi_J = Nothing
            Me._TipoAtualizacao_opi_J = Nothing
            Me._Peso_opi_J = Nothing
            Me._Sincronizado_opi_J = Nothing
            Me._ValorSincronizado_opi_J = Nothing

        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim colName As String

            If FromJoinClause Is Nothing Then
                ' The bare name is the same key the tear-off properties look up, so
                ' AddJoinCondition(Nothing, Parameters.NumCio_opi) finds a condition already made
                ' through the NumCio_opi property.
                colName = ColumnParameter.Name.Replace("@", "")
            Else
                colName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim jc As JoinCondition

            ' An existing key wins and the Operand argument is ignored, so changing a column's
            ' operator needs ClearJoinConditions first. That method is Protected, so only derived
            ' classes can do it.
            If Me._joinparameter.JoinConditions.ContainsKey(colName) Then
                jc = Me._joinparameter.JoinConditions.Item(colName)
                Return jc
            End If

            ' A new condition takes the caller's Operand, whose default is Equal, and is added to
            ' the shared dictionary, so other JoinClause instances over the same JoinParameter see
            ' it.
            jc = New JoinCondition(colName, ColumnParameter, "", Operand)
            Me._joinparameter.AddJoinCondition(jc)

            Return jc

        End Function

        ''' <summary>
        ''' Cached per JoinClause. The tear-off also reuses the dictionary entry, so even an
        ''' uncached read returns the existing condition and never adds a duplicate.
        ''' </summary>
        Public ReadOnly Property Num_opi() As JoinCondition
            Get
                If _Num_opi_J Is Nothing Then
                    _Num_opi_J = TearOff.Num_opi()
                End If
                Return _Num_opi_J
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property NumOp_opi() As JoinCondition
            Get
                If _NumOp_opi_J Is Nothing Then
                    _NumOp_opi_J = TearOff.NumOp_opi()
                End If
                Return _NumOp_opi_J
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property NumCio_opi() As JoinCondition
            Get
                If _NumCio_opi_J Is Nothing Then
                    _NumCio_opi_J = TearOff.NumCio_opi()
                End If
                Return _NumCio_opi_J
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property NumPi_opi() As JoinCondition
            Get
                If _NumPi_opi_J Is Nothing Then
                    _NumPi_opi_J = TearOff.NumPi_opi()
                End If
                Return _NumPi_opi_J
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property TipoAtualizacao_opi() As JoinCondition
            Get
                If _TipoAtualizacao_opi_J Is Nothing Then
                    _TipoAtualizacao_opi_J = TearOff.TipoAtualizacao_opi()
                End If
                Return _TipoAtualizacao_opi_J
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property Peso_opi() As JoinCondition
            Get
                If _Peso_opi_J Is Nothing Then
                    _Peso_opi_J = TearOff.Peso_opi()
                End If
                Return _Peso_opi_J
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property Sincronizado_opi() As JoinCondition
            Get
                If _Sincronizado_opi_J Is Nothing Then
                    _Sincronizado_opi_J = TearOff.Sincronizado_opi()
                End If
                Return _Sincronizado_opi_J
            End Get
        End Property

#Disable Warning CC1051 ' Do not use Me.GetType
        Public ReadOnly Property ValorSincronizado_opi() As JoinCondition
            Get
                If _ValorSincronizado_opi_J Is Nothing Then
                    _ValorSincronizado_opi_J = TearOff.ValorSincronizado_opi()
                End If
                Return _ValorSincronizado_opi_J
            End Get
        End Property

        ''' <summary>
        ''' Cache of conditions already fetched through this instance; Nothing means not fetched yet
        ''' or cleared by ClearJoinConditions.
        ''' </summary>
        Private _Num_opi_J As JoinCondition = Nothing
        Private _NumOp_opi_J As JoinCondition = Nothing
        Private _NumCio_opi_J As JoinCondition = Nothing
        Private _NumPi_opi_J As JoinCondition = Nothing
        Private _TipoAtualizacao_opi_J As JoinCondition = Nothing
        Private _Peso_opi_J As JoinCondition = Nothing
        Private _Sincronizado_opi_J As JoinCondition = Nothing
        Private _ValorSincronizado_opi_J As JoinCondition = Nothing

        ''' <summary>
        ''' The shared join state: its JoinedAlias, result columns and JoinConditions are all read
        ''' or changed through this reference.
        ''' </summary>
        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter


            ''' <summary>
            ''' Despite its name, the parameter is the JoinParameter, not a clause object.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property Num_opi() As JoinCondition
                Get
                    Dim joinCond As JoinCondition = Nothing
                    ' The key is the bare column constant, matching what AddJoinCondition computes
                    ' when FromJoinClause is Nothing.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_opi) Then
                        joinCond = Me._clause.JoinConditions.Item(ColumnNames.Num_opi)
                    Else
                        ' Created with the Equal operand; a different operator on the same column
                        ' must be set through AddJoinCondition before this property is first read.
                        joinCond = New JoinCondition(ColumnNames.Num_opi, Parameters.Num_opi, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumo")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property NumOp_opi() As JoinCondition
                Get
                    Dim joinCond As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumOp_opi) Then
                        joinCond = Me._clause.JoinConditions.Item(ColumnNames.NumOp_opi)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumOp_opi, Parameters.NumOp_opi, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumo")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property NumCio_opi() As JoinCondition
                Get
                    Dim joinCond As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCio_opi) Then
                        joinCond = Me._clause.JoinConditions.Item(ColumnNames.NumCio_opi)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumCio_opi, Parameters.NumCio_opi, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumo")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property NumPi_opi() As JoinCondition
                Get
                    Dim joinCond As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPi_opi) Then
                        joinCond = Me._clause.JoinConditions.Item(ColumnNames.NumPi_opi)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumPi_opi, Parameters.NumPi_opi, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumo")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property TipoAtualizacao_opi() As JoinCondition
                Get
                    Dim joinCond As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoAtualizacao_opi) Then
                        joinCond = Me._clause.JoinConditions.Item(ColumnNames.TipoAtualizacao_opi)
                    Else
                        joinCond = New JoinCondition(ColumnNames.TipoAtualizacao_opi, Parameters.TipoAtualizacao_opi, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumo")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property Peso_opi() As JoinCondition
                Get
                    Dim joinCond As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Peso_opi) Then
                        joinCond = Me._clause.JoinConditions.Item(ColumnNames.Peso_opi)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Peso_opi, Parameters.Peso_opi, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumo")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property Sincronizado_opi() As JoinCondition
                Get
                    Dim joinCond As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Sincronizado_opi) Then
                        joinCond = Me._clause.JoinConditions.Item(ColumnNames.Sincronizado_opi)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Sincronizado_opi, Parameters.Sincronizado_opi, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumo")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

#Disable Warning CC1051 ' Do not use Me.GetType
            Public ReadOnly Property ValorSincronizado_opi() As JoinCondition
                Get
                    Dim joinCond As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorSincronizado_opi) Then
                        joinCond = Me._clause.JoinConditions.Item(ColumnNames.ValorSincronizado_opi)
                    Else
                        joinCond = New JoinCondition(ColumnNames.ValorSincronizado_opi, Parameters.ValorSincronizado_opi, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumo")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class
#Enable Warning CC0021 ' Use nameof
#End Region

#Region "Parameters"
#Disable Warning CC0021 ' Use nameof
    ''' <summary>
    ''' Factory for the command parameters. Each shared property calls
    ''' UAUADODBUtil.CriaADODBAParameter on every read and caches nothing. Names are the column name
    ''' prefixed with "@"; GetInsertCommand and AddJoinCondition strip "@" to get column names back,
    ''' so the prefix convention must be kept.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_opi As UAUADODB.Parameter
            Get
                ' Num_opi, NumOp_opi, NumCio_opi and NumPi_opi all use SqlDbType.Int, matching the
                ' Integer properties of the entity.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_opi", SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property NumOp_opi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumOp_opi", SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property NumCio_opi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCio_opi", SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property NumPi_opi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPi_opi", SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property TipoAtualizacao_opi As UAUADODB.Parameter
            Get
                ' TinyInt parameters pair with the Byte properties TipoAtualizacao_opi and
                ' Sincronizado_opi.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAtualizacao_opi", SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Peso_opi As UAUADODB.Parameter
            Get
                ' The two Double columns use the ADO adDouble type and an overload with an extra
                ' Short argument. ValorSincronizado_opi follows the same pattern with 27 and 15.
                Return UAUADODBUtil.CriaADODBAParameter("@Peso_opi", DataTypeEnum.adDouble, 18, CShort(6))

            End Get
        End Property

        Public Shared ReadOnly Property Sincronizado_opi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Sincronizado_opi", SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property ValorSincronizado_opi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorSincronizado_opi", DataTypeEnum.adDouble, 27, CShort(15))

            End Get
        End Property

    End Class
#Enable Warning CC0021 ' Use nameof
#End Region

#Disable Warning CC0021 ' Use nameof
    ''' <summary>
    ''' Marked ComClass, so it exposes the column-name constants as instance properties. ColumnNames
    ''' itself is ComVisible(False), and its Const members are reached through this wrapper. Use
    ''' ColumnNamesCOM to get a shared instance.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class OrcaPlanInsumoColumnNames

        Public ReadOnly Property Num_opi() As String
            Get
                Return ColumnNames.Num_opi
            End Get
        End Property

        Public ReadOnly Property NumOp_opi() As String
            Get
                Return ColumnNames.NumOp_opi
            End Get
        End Property

        Public ReadOnly Property NumCio_opi() As String
            Get
                Return ColumnNames.NumCio_opi
            End Get
        End Property

        Public ReadOnly Property NumPi_opi() As String
            Get
                Return ColumnNames.NumPi_opi
            End Get
        End Property

        Public ReadOnly Property TipoAtualizacao_opi() As String
            Get
                Return ColumnNames.TipoAtualizacao_opi
            End Get
        End Property

        Public ReadOnly Property Peso_opi() As String
            Get
                Return ColumnNames.Peso_opi
            End Get
        End Property

        Public ReadOnly Property Sincronizado_opi() As String
            Get
                Return ColumnNames.Sincronizado_opi
            End Get
        End Property

        Public ReadOnly Property ValorSincronizado_opi() As String
            Get
                Return ColumnNames.ValorSincronizado_opi
            End Get
        End Property

    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_opi As String = "Num_opi"
        Public Const NumOp_opi As String = "NumOp_opi"
        Public Const NumCio_opi As String = "NumCio_opi"
        Public Const NumPi_opi As String = "NumPi_opi"
        Public Const TipoAtualizacao_opi As String = "TipoAtualizacao_opi"
        Public Const Peso_opi As String = "Peso_opi"
        Public Const Sincronizado_opi As String = "Sincronizado_opi"
        Public Const ValorSincronizado_opi As String = "ValorSincronizado_opi"
#Enable Warning CC0021 ' Use nameof

    End Class

    ''' <summary>
    ''' Plain holder for one Field reference per column; its properties store and return the value
    ''' with no other logic. The typed properties pass these members to MyBase.GetField.
    ''' </summary>
    Private Class MyFields

        Private _Num_opi As UAUADODB.Field
        Private _NumOp_opi As UAUADODB.Field
        Private _NumCio_opi As UAUADODB.Field
        Private _NumPi_opi As UAUADODB.Field
        Private _TipoAtualizacao_opi As UAUADODB.Field
        Private _Peso_opi As UAUADODB.Field
        Private _Sincronizado_opi As UAUADODB.Field
        Private _ValorSincronizado_opi As UAUADODB.Field

        Public Property Num_opi() As UAUADODB.Field
            Get
                Return _Num_opi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_opi = Value
            End Set
        End Property

        Public Property NumOp_opi() As UAUADODB.Field
            Get
                Return _NumOp_opi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumOp_opi = Value
            End Set
        End Property

        Public Property NumCio_opi() As UAUADODB.Field
            Get
                Return _NumCio_opi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCio_opi = Value
            End Set
        End Property

        Public Property NumPi_opi() As UAUADODB.Field
            Get
                Return _NumPi_opi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumPi_opi = Value
            End Set
        End Property

        Public Property TipoAtualizacao_opi() As UAUADODB.Field
            Get
                Return _TipoAtualizacao_opi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoAtualizacao_opi = Value
            End Set
        End Property

        Public Property Peso_opi() As UAUADODB.Field
            Get
                Return _Peso_opi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Peso_opi = Value
            End Set
        End Property

        Public Property Sincronizado_opi() As UAUADODB.Field
            Get
                Return _Sincronizado_opi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Sincronizado_opi = Value
            End Set
        End Property

        Public Property ValorSincronizado_opi() As UAUADODB.Field
            Get
                Return _ValorSincronizado_opi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorSincronizado_opi = Value
            End Set
        End Property

    End Class

#Disable Warning CC0026 ' Property, Indexer, or Event implementation is empty.
    ''' <summary>
    ''' Calls only the base AddNew. The overload taking an OrcaPlanInsumoInfo adds the lookup and
    ''' copying.
    ''' </summary>
    Public Overrides Sub AddNew()

        MyBase.AddNew()

    End Sub
#Enable Warning CC0026 ' Property, Indexer, or Event implementation is empty.

    ''' <summary>
    ''' Loads every row of QuerySource with no parameters; the list argument is deliberately
    ''' Nothing. Returns whatever the base LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listParameters As System.Collections.Specialized.ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_opi As Integer) As Boolean

        Dim listParameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        ' Stays empty, so nothing is inserted between WHERE and the primary-key predicate.
        Dim wParams As String = ""

        ' Keyed by the Parameter object itself, not by its name; the value is the caller's
        ' Integer.
        listParameters.Add(_OrcaPlanInsumo.Parameters.Num_opi, Num_opi)

        Dim sqlparameters As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        Dim sqlstring As String
        sqlstring = sqlparameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wParams + Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlstring, listParameters, CommandTypeEnum.adCmdText)

    End Function

    Private _OrcaPlanInsumoColumnNames As OrcaPlanInsumoColumnNames
    ''' <summary>
    ''' Creates the COM column-name wrapper on first call and returns the same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As OrcaPlanInsumoColumnNames

        If _OrcaPlanInsumoColumnNames Is Nothing Then
            _OrcaPlanInsumoColumnNames = New OrcaPlanInsumoColumnNames()
        End If

        Return _OrcaPlanInsumoColumnNames

    End Function

    ''' <summary>
    ''' Every typed property follows this shape: the cached Field and the literal column name go to
    ''' MyBase.GetField, and the result is converted with the type-specific Get or Set helper. The
    ''' literal must match the ColumnNames constant. Overridable, and the s_ setters assign through
    ''' these properties, so overrides also apply to string writes.
    ''' </summary>
    Public Overridable Property Num_opi() As Integer
#Disable Warning CC0021 ' Use nameof
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_opi, "Num_opi"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_opi, "Num_opi"), Value)
        End Set
    End Property

    Public Overridable Property NumOp_opi() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumOp_opi, "NumOp_opi"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumOp_opi, "NumOp_opi"), Value)
        End Set
    End Property

    Public Overridable Property NumCio_opi() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCio_opi, "NumCio_opi"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCio_opi, "NumCio_opi"), Value)
        End Set
    End Property

    Public Overridable Property NumPi_opi() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPi_opi, "NumPi_opi"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPi_opi, "NumPi_opi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte here pairs with the TinyInt parameter, and GetByte and SetByte do the conversion.
    ''' </summary>
    Public Overridable Property TipoAtualizacao_opi() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAtualizacao_opi, "TipoAtualizacao_opi"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoAtualizacao_opi, "TipoAtualizacao_opi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double for both Peso_opi and ValorSincronizado_opi, read and written through GetDouble and
    ''' SetDouble.
    ''' </summary>
    Public Overridable Property Peso_opi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Peso_opi, "Peso_opi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Peso_opi, "Peso_opi"), Value)
        End Set
    End Property

    Public Overridable Property Sincronizado_opi() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Sincronizado_opi, "Sincronizado_opi"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Sincronizado_opi, "Sincronizado_opi"), Value)
        End Set
    End Property

    Public Overridable Property ValorSincronizado_opi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorSincronizado_opi, "ValorSincronizado_opi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorSincronizado_opi, "ValorSincronizado_opi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_opi. A NULL column reads as String.Empty. Writing String.Empty, or
    ''' Nothing (which VB compares equal to ""), sets the column to NULL. Any other text is
    ''' converted by SetIntegerAsString and then assigned through Me.Num_opi. So s_Num_opi = "15"
    ''' stores 15, and s_Num_opi = "" stores NULL.
    ''' </summary>
    Public Overridable Property s_Num_opi() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_opi) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_opi, "Num_opi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_opi)
            Else
                ' Goes through the Overridable typed property rather than SetInteger, so a derived
                ' override of Num_opi also sees string writes.
                Me.Num_opi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumOp_opi() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumOp_opi) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOp_opi, "NumOp_opi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumOp_opi)
            Else
                Me.NumOp_opi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCio_opi() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCio_opi) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCio_opi, "NumCio_opi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCio_opi)
            Else
                Me.NumCio_opi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPi_opi() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumPi_opi) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPi_opi, "NumPi_opi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumPi_opi)
            Else
                Me.NumPi_opi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoAtualizacao_opi() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoAtualizacao_opi) Then
                Return String.Empty
            Else
                ' Byte columns use GetByteAsString and SetByteAsString, but the
                ' empty-string-to-NULL rule is the same as for the integer columns.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoAtualizacao_opi, "TipoAtualizacao_opi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoAtualizacao_opi)
            Else
                Me.TipoAtualizacao_opi = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Peso_opi() As String
        Get
            If Me.IsColumnNull(ColumnNames.Peso_opi) Then
                Return String.Empty
            Else
                ' Double columns format and parse through GetDoubleAsString and SetDoubleAsString.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Peso_opi, "Peso_opi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Peso_opi)
            Else
                Me.Peso_opi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Sincronizado_opi() As String
        Get
            If Me.IsColumnNull(ColumnNames.Sincronizado_opi) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Sincronizado_opi, "Sincronizado_opi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Sincronizado_opi)
            Else
                Me.Sincronizado_opi = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorSincronizado_opi() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorSincronizado_opi) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorSincronizado_opi, "ValorSincronizado_opi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValorSincronizado_opi)
            Else
                Me.ValorSincronizado_opi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Created on first access to Where and kept for the entity's lifetime, so WHERE parameter
    ''' caches persist across queries until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#Disable Warning CC0021 ' Use nameof
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' One AggregateClause per entity, created lazily like Where and kept until the entity is
    ''' discarded.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' CreateParameters appends all eight parameters, with Num_opi last. The loop lists the other
    ''' seven as bracketed columns with one "?" each. Num_opi becomes an output parameter filled by
    ''' SELECT ? = SCOPE_IDENTITY(). The positional "?" markers line up only because Num_opi is the
    ''' last parameter appended.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim paramList As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim valuesList As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters

            ' The name comes from a freshly built Parameters.Num_opi on each pass, and only its
            ' Name is compared. Leaving out the identity column keeps the insert from supplying a
            ' key value.
            If p.Name <> Parameters.Num_opi.Name Then
                paramList.Append("[")

                paramList.Append(p.Name.Replace("@", ""))
                paramList.Append("],")
                valuesList.Append("?,")
            End If
        Next
        Dim p2 As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' Looks up by name the Num_opi parameter already appended by CreateParameters, so the
        ' direction change applies to the parameter the command binds.
        p2 = cmd.Parameters(Parameters.Num_opi.Name)
        ' Output direction lets the identity value come back on the parameter. Insert(info) then
        ' returns info.Num_opi after the base insert.
        p2.Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma of each list. That is only safe because
        ' CreateParameters always adds seven non-key parameters, so neither list is empty. The
        ' resulting text is INSERT INTO [source] ([NumOp_opi],...,[ValorSincronizado_opi]) VALUES
        ' (?,?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " &
                " SELECT {3} = SCOPE_IDENTITY() " &
                " ", New Object() {Me.QuerySource, paramList.ToString(0, paramList.Length - 1), valuesList.ToString(0, valuesList.Length - 1),
                    "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same eight parameters in the same order, and the base GetSQLUpdate turns them into
    ''' the statement text, so CreateParameters' order also affects update binding.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Binds only Num_opi. The text is the parameter declaration produced from the command,
    ''' followed by DELETE FROM [source] WHERE and the base primary-key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sbWhere As System.Text.StringBuilder = New System.Text.StringBuilder()
#Disable Warning CC0236 ' Disposables over scopes
        Dim cmd As Command = New CommandClass()
#Enable Warning CC0236 ' Disposables over scopes

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_opi)

        ' CommandText is first set to the declaration text and then the DELETE is appended with
        ' +=, so the declaration comes first.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Order matters: Num_opi must stay last, because GetInsertCommand's final positional "?" for
    ''' SCOPE_IDENTITY binds to the last parameter. Adding a column means appending its parameter
    ''' before Num_opi.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_OrcaPlanInsumo.Parameters.NumOp_opi)
        cmd.Parameters.Append(_OrcaPlanInsumo.Parameters.NumCio_opi)
        cmd.Parameters.Append(_OrcaPlanInsumo.Parameters.NumPi_opi)
        cmd.Parameters.Append(_OrcaPlanInsumo.Parameters.TipoAtualizacao_opi)
        cmd.Parameters.Append(_OrcaPlanInsumo.Parameters.Peso_opi)
        cmd.Parameters.Append(_OrcaPlanInsumo.Parameters.Sincronizado_opi)
        cmd.Parameters.Append(_OrcaPlanInsumo.Parameters.ValorSincronizado_opi)
        cmd.Parameters.Append(_OrcaPlanInsumo.Parameters.Num_opi)
    End Sub

#Disable Warning CC0026 ' Property, Indexer, or Event implementation is empty.
    ''' <summary>
    ''' Num_opi is the only key column; the base primary-key WHERE used by LoadByPrimaryKey and
    ''' GetDeleteCommand is built from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_opi}
    End Function
#Enable Warning CC0026 ' Property, Indexer, or Event implementation is empty.

    ''' <summary>
    ''' Same column as the key; GetInsertCommand leaves it out of the column list and reads it back
    ''' as output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_opi
    End Function

#Enable Warning CC0021 ' Use nameof

    ''' <summary>
    ''' Positions the recordset by walking from the first row, so the cost is linear in Index.
    ''' Out-of-range values are clamped rather than rejected. With RowCount = 3, Item(2) rewinds and
    ''' calls MoveNext twice to land on the third row. Item(5) calls MoveNext twice, leaving the
    ''' cursor on the last row. Item(-1) stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index equal to or beyond RowCount moves to the last row, the same end position a
        ' full walk would reach.
        If Index >= MyBase.RowCount Then
            Rewind()
            ' With RowCount = 0 any Index of zero or more enters this branch, and the loop 0 To -2
            ' runs no passes, so only Rewind happens. With RowCount = 1 the loop 0 To -1 also runs
            ' no passes.
            For i As Integer = 0 To MyBase.RowCount - 2
                MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Rewind()
            Return
        End If

        Rewind()
        ' Here Index lies between 1 and RowCount - 1, so the loop always stops on an existing row.
        For i As Integer = 0 To Index - 1
            MoveNext()
        Next
    End Sub

    Private _joins As JoinsProxy = Nothing
#Disable Warning CC0021 ' Use nameof
    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only on first access; every later call
    ''' returns the same list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Disable Warning CC0021 ' Use nameof
#Disable Warning CC0002
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
#Enable Warning CC0002


#Disable Warning CC0021 ' Use nameof
        ''' <summary>
        ''' Returns a new JoinClause on every read, or Nothing for an unknown alias, so callers must
        ''' check before use. Joins("X").NumOp_opi and a second Joins("X").NumOp_opi give the same
        ''' condition, because the tear-off finds it in the shared JoinConditions dictionary.
        ''' </summary>
        Default Public ReadOnly Property Join(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#Enable Warning CC0021 ' Use nameof

#Disable Warning CC0021 ' Use nameof
    ''' <summary>
    ''' Single entry point for validation before AddNew, Insert and Alter. Its Catch uses a bare
    ''' Throw, which rethrows the original exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objOrcaPlanInsumoInfo As OrcaPlanInsumoInfo)

        Try

            'Valida valores nulos
            ValidaDadosNotNull(objOrcaPlanInsumoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_opi As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objOrcaPlanInsumoInfo As OrcaPlanInsumoInfo)

        Dim StrMensagem As String = ""

        Try

            If StrMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", StrMensagem)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' If rows are loaded, it first searches them for the info's key and adds a row only when the
    ''' view ends at EOF. If no rows are loaded, it always adds one. When the key is found, no row
    ''' is added and the assignments below write to the current row. Num_opi is never copied, since
    ''' it is the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objOrcaPlanInsumoInfo As OrcaPlanInsumoInfo)

        Try

            ValidaDados(objOrcaPlanInsumoInfo)

            If MyBase.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objOrcaPlanInsumoInfo)

                If Me.DefaultView.EOF Then

                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()

            End If

            Me.NumOp_opi = objOrcaPlanInsumoInfo.NumOp_opi
            Me.NumCio_opi = objOrcaPlanInsumoInfo.NumCio_opi
            ' NumPi_opi and ValorSincronizado_opi are the only columns whose NULL state is carried
            ' over from the info object; the others are always copied as plain values.
            If objOrcaPlanInsumoInfo.IsColumnNull(objOrcaPlanInsumoInfo.ColumnNames().NumPi_opi) Then
                MyBase.SetColumnNull(objOrcaPlanInsumoInfo.ColumnNames().NumPi_opi)
            Else
                Me.NumPi_opi = objOrcaPlanInsumoInfo.NumPi_opi
            End If
            Me.TipoAtualizacao_opi = objOrcaPlanInsumoInfo.TipoAtualizacao_opi
            Me.Peso_opi = objOrcaPlanInsumoInfo.Peso_opi
            Me.Sincronizado_opi = objOrcaPlanInsumoInfo.Sincronizado_opi
            If objOrcaPlanInsumoInfo.IsColumnNull(objOrcaPlanInsumoInfo.ColumnNames().ValorSincronizado_opi) Then
                MyBase.SetColumnNull(objOrcaPlanInsumoInfo.ColumnNames().ValorSincronizado_opi)
            Else
                Me.ValorSincronizado_opi = objOrcaPlanInsumoInfo.ValorSincronizado_opi
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates, lets the base class insert the info object, then returns info.Num_opi as read
    ''' after that call. Any exception is rethrown unchanged.
    ''' </summary>
    Public Function Insert(ByVal objOrcaPlanInsumoInfo As OrcaPlanInsumoInfo) As Integer

        Try

            ValidaDados(objOrcaPlanInsumoInfo)

            MyBase.Insert(objOrcaPlanInsumoInfo)

            Return objOrcaPlanInsumoInfo.Num_opi

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Validates, then hands the info object to the base Alter; exceptions propagate unchanged
    ''' through the bare Throw.
    ''' </summary>
    Public Sub Alter(ByVal objOrcaPlanInsumoInfo As OrcaPlanInsumoInfo)

        Try

            ValidaDados(objOrcaPlanInsumoInfo)

            MyBase.Alter(objOrcaPlanInsumoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key and forwards it to the info overload, so both
    ''' entry points share one delete path.
    ''' </summary>
    Public Sub Delete(ByVal Num_opi As Integer)

        Try

            ValidaDELETE(Num_opi)

            Dim objOrcaPlanInsumoInfo As New OrcaPlanInsumoInfo()
            objOrcaPlanInsumoInfo.Num_opi = Num_opi

            Delete(objOrcaPlanInsumoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' After the base delete, if rows are loaded locally, it saves the view's position and filter,
    ''' finds the deleted key among them, and removes that row with AcceptChanges applied to it. It
    ''' then restores the saved position and filter. When nothing is loaded, only the base delete
    ''' runs.
    ''' </summary>
    Public Sub Delete(ByVal objOrcaPlanInsumoInfo As OrcaPlanInsumoInfo)

        Dim objOrcaPlanInsumo As New OrcaPlanInsumo()

        Try

            ValidaDELETE(objOrcaPlanInsumoInfo.Num_opi)

            MyBase.Delete(objOrcaPlanInsumoInfo)

            If MyBase.RowCount <> 0 Then

                MyBase.ArmazenarPosicaoEFiltro()

                Dim objOrcaPlanInsumoInfoDelete As New OrcaPlanInsumoInfo()
                ' A separate info object holding only the key is used for the lookup; the caller's
                ' object is passed only to the base Delete.
                objOrcaPlanInsumoInfoDelete.Num_opi = objOrcaPlanInsumoInfo.Num_opi

                MyBase.FindByPrimaryKey(objOrcaPlanInsumoInfoDelete)

                ' The row is removed only if the key was found; a key missing from the loaded set
                ' leaves the view unchanged apart from the restore below.
                If Not Me.DefaultView.EOF Then

                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)

                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs only inside the RowCount branch, so it always follows the matching
                ' ArmazenarPosicaoEFiltro call.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object from the current row. Fields are copied only when there is a current
    ''' row, that is, when the view is at neither BOF nor EOF. Otherwise a blank info object is
    ''' returned.
    ''' </summary>
    Public Function GetInfoData() As OrcaPlanInsumoInfo

#Disable Warning CC0236 ' Disposables over scopes
        Dim objOrcaPlanInsumoInfo As New OrcaPlanInsumoInfo()
#Enable Warning CC0236 ' Disposables over scopes

        If Not Me.DefaultView.EOF AndAlso
            Not Me.DefaultView.BOF Then

            objOrcaPlanInsumoInfo.Num_opi = Me.Num_opi
            objOrcaPlanInsumoInfo.NumOp_opi = Me.NumOp_opi
            objOrcaPlanInsumoInfo.NumCio_opi = Me.NumCio_opi
            ' The two nullable columns are copied only when not NULL, so a NULL leaves the info
            ' object's own value in place. The other columns are read through the typed properties
            ' without a null check.
            If Not Me.IsColumnNull("NumPi_opi") Then
                objOrcaPlanInsumoInfo.NumPi_opi = Me.NumPi_opi
            End If
            objOrcaPlanInsumoInfo.TipoAtualizacao_opi = Me.TipoAtualizacao_opi
            objOrcaPlanInsumoInfo.Peso_opi = Me.Peso_opi
            objOrcaPlanInsumoInfo.Sincronizado_opi = Me.Sincronizado_opi
            If Not Me.IsColumnNull("ValorSincronizado_opi") Then
                objOrcaPlanInsumoInfo.ValorSincronizado_opi = Me.ValorSincronizado_opi
            End If

        End If

        Return objOrcaPlanInsumoInfo

    End Function

End Class
