' Maps the PlanoSaude table onto an entity built on SqlClientEntity. Typed and string properties
' read and write the current row, and the insert, update and delete commands are built from one
' fixed list of nine column parameters. Queries are composed through three lazily created helpers,
' Where, Aggregate and Joins, which register parameters on the entity's Query object when their
' properties are read, so reading a property is what adds a condition. Column names live in
' ColumnNames, and the Parameters factories carry the same names prefixed with "@", which several
' methods strip to get the column name back. The custom methods at the end validate a
' PlanoSaudeInfo and copy values between it and the current row, and AddNew and Delete first
' position the cursor by primary key before changing rows.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' MustInherit, so a derived class is what gets instantiated; everything here works on the current
''' row and the Query object supplied by SqlClientEntity and BusinessEntity.
''' </summary>
Public MustInherit Class _PlanoSaude
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table in every statement built here (LoadAll, LoadByPrimaryKey,
        ' insert and delete). It is also the key under which where parameters are registered, so
        ' it has to be set before any of those run.
        Me.QuerySource = "PlanoSaude"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions for the entity's query. It holds only the entity and hands the
    ''' registering work to its tear-off.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity passed in owns the Query that receives every parameter; the Where property
        ''' passes the entity itself.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then shared by all the cached properties below, so one
        ''' WhereClause never has more than one tear-off.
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
        ''' Each property read creates a fresh WhereParameter with the Equal operand and adds it to
        ''' the query under QuerySource. Reading Cod_pls twice here therefore yields two separate
        ''' conditions on the same column, while the cached properties of WhereClause yield only
        ''' one.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_pls() As WhereParameter
                Get
                    ' The ColumnNames constant and the Parameters factory must refer to the same
                    ' column; the parameter carries the SQL type and size for the compared value.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pls, Parameters.Cod_pls, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading this property
                    ' changes the query even if the returned object is never used.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_pls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_pls, Parameters.CodPes_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_pls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_pls, Parameters.Descricao_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_pls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_pls, Parameters.DataAlt_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_pls, Parameters.UsrAlt_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_pls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexo_pls, Parameters.Anexo_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_pls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_pls, Parameters.DataInicio_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_pls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_pls, Parameters.DataTermino_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcFerias_pls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CalcFerias_pls, Parameters.CalcFerias_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read creates and registers the condition through the tear-off, and later reads
        ''' return that same object, so repeated reads add no further conditions until
        ''' WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Cod_pls() As WhereParameter
            Get
                If _Cod_pls_W Is Nothing Then
                    _Cod_pls_W = TearOff.Cod_pls
                End If
                Return _Cod_pls_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern as Cod_pls: one registered condition per column until the next
        ''' reset.
        ''' </summary>
        Public ReadOnly Property CodPes_pls() As WhereParameter
            Get
                If _CodPes_pls_W Is Nothing Then
                    _CodPes_pls_W = TearOff.CodPes_pls
                End If
                Return _CodPes_pls_W
            End Get
        End Property

        Public ReadOnly Property Descricao_pls() As WhereParameter
            Get
                If _Descricao_pls_W Is Nothing Then
                    _Descricao_pls_W = TearOff.Descricao_pls
                End If
                Return _Descricao_pls_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_pls() As WhereParameter
            Get
                If _DataAlt_pls_W Is Nothing Then
                    _DataAlt_pls_W = TearOff.DataAlt_pls
                End If
                Return _DataAlt_pls_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pls() As WhereParameter
            Get
                If _UsrAlt_pls_W Is Nothing Then
                    _UsrAlt_pls_W = TearOff.UsrAlt_pls
                End If
                Return _UsrAlt_pls_W
            End Get
        End Property

        Public ReadOnly Property Anexo_pls() As WhereParameter
            Get
                If _Anexo_pls_W Is Nothing Then
                    _Anexo_pls_W = TearOff.Anexo_pls
                End If
                Return _Anexo_pls_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_pls() As WhereParameter
            Get
                If _DataInicio_pls_W Is Nothing Then
                    _DataInicio_pls_W = TearOff.DataInicio_pls
                End If
                Return _DataInicio_pls_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_pls() As WhereParameter
            Get
                If _DataTermino_pls_W Is Nothing Then
                    _DataTermino_pls_W = TearOff.DataTermino_pls
                End If
                Return _DataTermino_pls_W
            End Get
        End Property

        Public ReadOnly Property CalcFerias_pls() As WhereParameter
            Get
                If _CalcFerias_pls_W Is Nothing Then
                    _CalcFerias_pls_W = TearOff.CalcFerias_pls
                End If
                Return _CalcFerias_pls_W
            End Get
        End Property


        ''' <summary>
        ''' Caches for the properties above. Nothing means no condition for that column has been
        ''' taken through the cached path since construction or the last WhereClauseReset.
        ''' </summary>
        Private _Cod_pls_W As WhereParameter = Nothing
        Private _CodPes_pls_W As WhereParameter = Nothing
        Private _Descricao_pls_W As WhereParameter = Nothing
        Private _DataAlt_pls_W As WhereParameter = Nothing
        Private _UsrAlt_pls_W As WhereParameter = Nothing
        Private _Anexo_pls_W As WhereParameter = Nothing
        Private _DataInicio_pls_W As WhereParameter = Nothing
        Private _DataTermino_pls_W As WhereParameter = Nothing
        Private _CalcFerias_pls_W As WhereParameter = Nothing

        ''' <summary>
        ''' Caches and query are cleared together. Flushing only the query would leave cached
        ''' parameters that the query no longer holds, so later reads would skip re-registering.
        ''' Clearing only the caches would leave the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Cod_pls_W = Nothing
            _CodPes_pls_W = Nothing
            _Descricao_pls_W = Nothing
            _DataAlt_pls_W = Nothing
            _UsrAlt_pls_W = Nothing
            _Anexo_pls_W = Nothing
            _DataInicio_pls_W = Nothing
            _DataTermino_pls_W = Nothing
            _CalcFerias_pls_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub


        ''' <summary>
        ''' The entity whose Query collects the registered parameters; the tear-off reaches it
        ''' through this field.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first use and kept for the entity's lifetime; WhereClauseReset empties it rather
    ''' than replacing it.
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
    ''' Mirrors WhereClause for aggregate parameters: a tear-off that registers on every read, and
    ''' cached properties that register once per column.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per AggregateClause, shared by all the cached properties.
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
        ''' Every read creates and registers a new AggregateParameter, so reading the same property
        ''' twice adds the column twice.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_pls() As AggregateParameter
                Get
                    ' Unlike the where path, the parameter is registered without the QuerySource
                    ' key and without an operand.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pls, Parameters.Cod_pls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_pls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_pls, Parameters.CodPes_pls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_pls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_pls, Parameters.Descricao_pls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_pls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_pls, Parameters.DataAlt_pls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_pls, Parameters.UsrAlt_pls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_pls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_pls, Parameters.Anexo_pls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_pls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_pls, Parameters.DataInicio_pls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_pls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_pls, Parameters.DataTermino_pls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcFerias_pls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CalcFerias_pls, Parameters.CalcFerias_pls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers through the tear-off and caches the result; later reads return
        ''' the cached parameter until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Cod_pls() As AggregateParameter
            Get
                If _Cod_pls_W Is Nothing Then
                    _Cod_pls_W = TearOff.Cod_pls
                End If
                Return _Cod_pls_W
            End Get
        End Property

        Public ReadOnly Property CodPes_pls() As AggregateParameter
            Get
                If _CodPes_pls_W Is Nothing Then
                    _CodPes_pls_W = TearOff.CodPes_pls
                End If
                Return _CodPes_pls_W
            End Get
        End Property

        Public ReadOnly Property Descricao_pls() As AggregateParameter
            Get
                If _Descricao_pls_W Is Nothing Then
                    _Descricao_pls_W = TearOff.Descricao_pls
                End If
                Return _Descricao_pls_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_pls() As AggregateParameter
            Get
                If _DataAlt_pls_W Is Nothing Then
                    _DataAlt_pls_W = TearOff.DataAlt_pls
                End If
                Return _DataAlt_pls_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pls() As AggregateParameter
            Get
                If _UsrAlt_pls_W Is Nothing Then
                    _UsrAlt_pls_W = TearOff.UsrAlt_pls
                End If
                Return _UsrAlt_pls_W
            End Get
        End Property

        Public ReadOnly Property Anexo_pls() As AggregateParameter
            Get
                If _Anexo_pls_W Is Nothing Then
                    _Anexo_pls_W = TearOff.Anexo_pls
                End If
                Return _Anexo_pls_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_pls() As AggregateParameter
            Get
                If _DataInicio_pls_W Is Nothing Then
                    _DataInicio_pls_W = TearOff.DataInicio_pls
                End If
                Return _DataInicio_pls_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_pls() As AggregateParameter
            Get
                If _DataTermino_pls_W Is Nothing Then
                    _DataTermino_pls_W = TearOff.DataTermino_pls
                End If
                Return _DataTermino_pls_W
            End Get
        End Property

        Public ReadOnly Property CalcFerias_pls() As AggregateParameter
            Get
                If _CalcFerias_pls_W Is Nothing Then
                    _CalcFerias_pls_W = TearOff.CalcFerias_pls
                End If
                Return _CalcFerias_pls_W
            End Get
        End Property


        ''' <summary>
        ''' Nothing here means the column has not been aggregated through the cached path since
        ''' construction or the last reset.
        ''' </summary>
        Private _Cod_pls_W As AggregateParameter = Nothing
        Private _CodPes_pls_W As AggregateParameter = Nothing
        Private _Descricao_pls_W As AggregateParameter = Nothing
        Private _DataAlt_pls_W As AggregateParameter = Nothing
        Private _UsrAlt_pls_W As AggregateParameter = Nothing
        Private _Anexo_pls_W As AggregateParameter = Nothing
        Private _DataInicio_pls_W As AggregateParameter = Nothing
        Private _DataTermino_pls_W As AggregateParameter = Nothing
        Private _CalcFerias_pls_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset: either one alone would leave the cache and the query out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Cod_pls_W = Nothing
            _CodPes_pls_W = Nothing
            _Descricao_pls_W = Nothing
            _DataAlt_pls_W = Nothing
            _UsrAlt_pls_W = Nothing
            _Anexo_pls_W = Nothing
            _DataInicio_pls_W = Nothing
            _DataTermino_pls_W = Nothing
            _CalcFerias_pls_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub


        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity on first access; AggregateClauseReset empties it without replacing
    ''' it.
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
    ''' Wraps one JoinParameter from the Joins collection and adds join conditions and result
    ''' columns to it. Conditions are kept in the JoinParameter's JoinConditions dictionary, and
    ''' each path checks that dictionary for the column key first, so repeated requests for the same
    ''' key do not add duplicates.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built over the JoinParameter, not over this clause, so it reads and
        ''' writes the same dictionary that AddJoinCondition uses.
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
        ''' Result columns are held by the JoinParameter; ClearResultColumn below empties that list.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived classes can call it. It clears the dictionary and every
        ''' cached property together; clearing only the dictionary would leave cached properties
        ''' returning conditions that are no longer in it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Cod_pls_J = Nothing
            _CodPes_pls_J = Nothing
            _Descricao_pls_J = Nothing
            _DataAlt_pls_J = Nothing
            _UsrAlt_pls_J = Nothing
            _Anexo_pls_J = Nothing
            _DataInicio_pls_J = Nothing
            _DataTermino_pls_J = Nothing
            _CalcFerias_pls_J = Nothing
        End Sub

        ''' <summary>
        ''' Links a column of another joined table, or of the main table when FromJoinClause is
        ''' Nothing, and returns the condition, creating it only when its key is new. Operand is
        ''' used only on creation; when the key already exists, the stored condition comes back
        ''' unchanged.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim Param As JoinCondition
            Dim ColumnName As String

            ' Example: with FromJoinClause Nothing and parameter "@CodPes_pls" the key is
            ' "CodPes_pls". With a clause whose JoinedAlias is X it becomes "[X].[CodPes_pls]", so
            ' the same column reached through two aliases gives two distinct keys.
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A duplicate key returns the existing condition, so calling twice with the same
            ' column and alias leaves a single condition.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Param = _joinparameter.JoinConditions(ColumnName)
            Else
                ' The empty string and both Nothing arguments are passed as given; unlike the
                ' tear-off properties, no table name is passed as the last argument.
                Param = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(Param)
            End If

            Return Param
        End Function

        ''' <summary>
        ''' Each property looks up its condition by plain column name and creates it only if
        ''' missing, so, unlike the where tear-off, repeated reads return the same condition. New
        ''' conditions use the Equal operand and carry "PlanoSaude" as their last argument.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(clause As JoinParameter)
                _clause = clause
            End Sub

            Public ReadOnly Property Cod_pls() As JoinCondition

                Get
                    Dim Param As JoinCondition
                    ' AddJoinCondition called with FromJoinClause Nothing and Parameters.Cod_pls
                    ' checks for the same key, "Cod_pls", so whichever path runs first creates the
                    ' condition that the other then finds.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Cod_pls) Then
                        Param = _clause.JoinConditions(ColumnNames.Cod_pls)
                    Else
                        ' A new Parameter object is built from the Parameters factory for each
                        ' newly created condition.
                        Param = New JoinCondition(ColumnNames.Cod_pls, Parameters.Cod_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaude")
                        _clause.AddJoinCondition(Param)
                    End If

                    Return Param
                End Get
            End Property

            Public ReadOnly Property CodPes_pls() As JoinCondition

                Get
                    Dim Param As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_pls) Then
                        Param = _clause.JoinConditions(ColumnNames.CodPes_pls)
                    Else
                        Param = New JoinCondition(ColumnNames.CodPes_pls, Parameters.CodPes_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaude")
                        _clause.AddJoinCondition(Param)
                    End If

                    Return Param
                End Get
            End Property

            Public ReadOnly Property Descricao_pls() As JoinCondition

                Get
                    Dim Param As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_pls) Then
                        Param = _clause.JoinConditions(ColumnNames.Descricao_pls)
                    Else
                        Param = New JoinCondition(ColumnNames.Descricao_pls, Parameters.Descricao_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaude")
                        _clause.AddJoinCondition(Param)
                    End If

                    Return Param
                End Get
            End Property

            Public ReadOnly Property DataAlt_pls() As JoinCondition

                Get
                    Dim Param As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_pls) Then
                        Param = _clause.JoinConditions(ColumnNames.DataAlt_pls)
                    Else
                        Param = New JoinCondition(ColumnNames.DataAlt_pls, Parameters.DataAlt_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaude")
                        _clause.AddJoinCondition(Param)
                    End If

                    Return Param
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pls() As JoinCondition

                Get
                    Dim Param As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_pls) Then
                        Param = _clause.JoinConditions(ColumnNames.UsrAlt_pls)
                    Else
                        Param = New JoinCondition(ColumnNames.UsrAlt_pls, Parameters.UsrAlt_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaude")
                        _clause.AddJoinCondition(Param)
                    End If

                    Return Param
                End Get
            End Property

            Public ReadOnly Property Anexo_pls() As JoinCondition

                Get
                    Dim Param As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexo_pls) Then
                        Param = _clause.JoinConditions(ColumnNames.Anexo_pls)
                    Else
                        Param = New JoinCondition(ColumnNames.Anexo_pls, Parameters.Anexo_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaude")
                        _clause.AddJoinCondition(Param)
                    End If

                    Return Param
                End Get
            End Property

            Public ReadOnly Property DataInicio_pls() As JoinCondition

                Get
                    Dim Param As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_pls) Then
                        Param = _clause.JoinConditions(ColumnNames.DataInicio_pls)
                    Else
                        Param = New JoinCondition(ColumnNames.DataInicio_pls, Parameters.DataInicio_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaude")
                        _clause.AddJoinCondition(Param)
                    End If

                    Return Param
                End Get
            End Property

            Public ReadOnly Property DataTermino_pls() As JoinCondition

                Get
                    Dim Param As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_pls) Then
                        Param = _clause.JoinConditions(ColumnNames.DataTermino_pls)
                    Else
                        Param = New JoinCondition(ColumnNames.DataTermino_pls, Parameters.DataTermino_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaude")
                        _clause.AddJoinCondition(Param)
                    End If

                    Return Param
                End Get
            End Property

            Public ReadOnly Property CalcFerias_pls() As JoinCondition

                Get
                    Dim Param As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CalcFerias_pls) Then
                        Param = _clause.JoinConditions(ColumnNames.CalcFerias_pls)
                    Else
                        Param = New JoinCondition(ColumnNames.CalcFerias_pls, Parameters.CalcFerias_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaude")
                        _clause.AddJoinCondition(Param)
                    End If

                    Return Param
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' A cache on top of the dictionary lookup. JoinsProxy.Item builds a new JoinClause on
        ''' every call, so this cache lasts only as long as one wrapper, while the condition itself
        ''' stays in the shared JoinParameter and is found again by key.
        ''' </summary>
        Public ReadOnly Property Cod_pls() As JoinCondition

            Get
                If (_Cod_pls_J Is Nothing) Then
                    _Cod_pls_J = TearOff.Cod_pls
                End If
                Return _Cod_pls_J
            End Get
        End Property

        Public ReadOnly Property CodPes_pls() As JoinCondition

            Get
                If (_CodPes_pls_J Is Nothing) Then
                    _CodPes_pls_J = TearOff.CodPes_pls
                End If
                Return _CodPes_pls_J
            End Get
        End Property

        Public ReadOnly Property Descricao_pls() As JoinCondition

            Get
                If (_Descricao_pls_J Is Nothing) Then
                    _Descricao_pls_J = TearOff.Descricao_pls
                End If
                Return _Descricao_pls_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_pls() As JoinCondition

            Get
                If (_DataAlt_pls_J Is Nothing) Then
                    _DataAlt_pls_J = TearOff.DataAlt_pls
                End If
                Return _DataAlt_pls_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pls() As JoinCondition

            Get
                If (_UsrAlt_pls_J Is Nothing) Then
                    _UsrAlt_pls_J = TearOff.UsrAlt_pls
                End If
                Return _UsrAlt_pls_J
            End Get
        End Property

        Public ReadOnly Property Anexo_pls() As JoinCondition

            Get
                If (_Anexo_pls_J Is Nothing) Then
                    _Anexo_pls_J = TearOff.Anexo_pls
                End If
                Return _Anexo_pls_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_pls() As JoinCondition

            Get
                If (_DataInicio_pls_J Is Nothing) Then
                    _DataInicio_pls_J = TearOff.DataInicio_pls
                End If
                Return _DataInicio_pls_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_pls() As JoinCondition

            Get
                If (_DataTermino_pls_J Is Nothing) Then
                    _DataTermino_pls_J = TearOff.DataTermino_pls
                End If
                Return _DataTermino_pls_J
            End Get
        End Property

        Public ReadOnly Property CalcFerias_pls() As JoinCondition

            Get
                If (_CalcFerias_pls_J Is Nothing) Then
                    _CalcFerias_pls_J = TearOff.CalcFerias_pls
                End If
                Return _CalcFerias_pls_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches for the properties above, cleared by ClearJoinConditions.
        ''' </summary>
        Private _Cod_pls_J As JoinCondition = Nothing
        Private _CodPes_pls_J As JoinCondition = Nothing
        Private _Descricao_pls_J As JoinCondition = Nothing
        Private _DataAlt_pls_J As JoinCondition = Nothing
        Private _UsrAlt_pls_J As JoinCondition = Nothing
        Private _Anexo_pls_J As JoinCondition = Nothing
        Private _DataInicio_pls_J As JoinCondition = Nothing
        Private _DataTermino_pls_J As JoinCondition = Nothing
        Private _CalcFerias_pls_J As JoinCondition = Nothing
        ''' <summary>
        ''' The shared join definition; every JoinClause built over the same alias writes to this
        ''' same object.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created lazily by TearOff over _joinparameter.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Exposes the joins list by alias, wrapping each stored JoinParameter in a JoinClause.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause on every call, or Nothing when the alias is not in the list, so
        ''' callers must check for Nothing before using the result.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

#End Region
    ''' <summary>
    ''' Each property read builds a new Parameter object, so commands and conditions never share an
    ''' instance. Names are the column names with "@" added; GetInsertCommand and AddJoinCondition
    ''' strip the "@" to get the column back, so each name here must equal its ColumnNames constant
    ''' after stripping.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Cod_pls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_pls", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_pls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_pls", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_pls() As UAUADODB.Parameter
            Get
                ' Size 150 applies to this VarChar column; the fixed-size types elsewhere pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_pls", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_pls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_pls", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_pls() As UAUADODB.Parameter
            Get
                ' Size 8 for this VarChar column.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_pls", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Anexo_pls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexo_pls", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_pls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_pls", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataTermino_pls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_pls", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CalcFerias_pls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CalcFerias_pls", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The single source of column names, used as keys by GetField, IsColumnNull and SetColumnNull,
    ''' by the join dictionary lookups and by GetPrimaryKeyFields.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Cod_pls As String = "Cod_pls"
        Public Const CodPes_pls As String = "CodPes_pls"
        Public Const Descricao_pls As String = "Descricao_pls"
        Public Const DataAlt_pls As String = "DataAlt_pls"
        Public Const UsrAlt_pls As String = "UsrAlt_pls"
        Public Const Anexo_pls As String = "Anexo_pls"
        Public Const DataInicio_pls As String = "DataInicio_pls"
        Public Const DataTermino_pls As String = "DataTermino_pls"
        Public Const CalcFerias_pls As String = "CalcFerias_pls"
    End Class

    ''' <summary>
    ''' Exposes the same names as instance properties for COM callers, since COM sees instance
    ''' members; each getter only returns its ColumnNames constant.
    ''' </summary>
    <ComClass()>
    Public Class PlanoSaudeColumnNames

        Public ReadOnly Property Cod_pls() As String
            Get
                Return ColumnNames.Cod_pls
            End Get
        End Property

        Public ReadOnly Property CodPes_pls() As String
            Get
                Return ColumnNames.CodPes_pls
            End Get
        End Property

        Public ReadOnly Property Descricao_pls() As String
            Get
                Return ColumnNames.Descricao_pls
            End Get
        End Property

        Public ReadOnly Property DataAlt_pls() As String
            Get
                Return ColumnNames.DataAlt_pls
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pls() As String
            Get
                Return ColumnNames.UsrAlt_pls
            End Get
        End Property

        Public ReadOnly Property Anexo_pls() As String
            Get
                Return ColumnNames.Anexo_pls
            End Get
        End Property

        Public ReadOnly Property DataInicio_pls() As String
            Get
                Return ColumnNames.DataInicio_pls
            End Get
        End Property

        Public ReadOnly Property DataTermino_pls() As String
            Get
                Return ColumnNames.DataTermino_pls
            End Get
        End Property

        Public ReadOnly Property CalcFerias_pls() As String
            Get
                Return ColumnNames.CalcFerias_pls
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Selects every row and column of the table; Nothing is passed as the parameter list because
    ''' the statement text has no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing
        Return LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cod_pls is bound through a ListDictionary keyed by the Parameter object, and
    ''' CriaDeclaracaoParametros turns that list into declaration text placed before the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Cod_pls As Integer) As Boolean

        Dim listaParametros As New ListDictionary()
        Dim wherePrimaryKey As String = ""

        listaParametros.Add(Parameters.Cod_pls, Cod_pls)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' At this point wherePrimaryKey is still the empty string, so the text ends right after
        ' "WHERE ".
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' The key condition returned by GetWherePrimaryKey is appended on the return line, where
        ' it lands right after the "WHERE " added above.
        wherePrimaryKey = Me.GetWherePrimaryKey()

        Return LoadFromSql(sql + wherePrimaryKey, listaParametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' One Field slot per column; each typed property passes its slot together with its column name
    ''' to GetField on every read and write.
    ''' </summary>
    Private Class MyFields

        Public Property Cod_pls As UAUADODB.Field
        Public Property CodPes_pls As UAUADODB.Field
        Public Property Descricao_pls As UAUADODB.Field
        Public Property DataAlt_pls As UAUADODB.Field
        Public Property UsrAlt_pls As UAUADODB.Field
        Public Property Anexo_pls As UAUADODB.Field
        Public Property DataInicio_pls As UAUADODB.Field
        Public Property DataTermino_pls As UAUADODB.Field
        Public Property CalcFerias_pls As UAUADODB.Field
    End Class

    ''' <summary>
    ''' One MyFields instance per entity, used by every typed property.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Plain row creation without validation; the overload taking a PlanoSaudeInfo below validates
    ''' first and then copies values.
    ''' </summary>
    Public Overrides Sub AddNew()

        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Creates the column-name object on the first call, stores it in akc and returns that same
    ''' instance on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanoSaudeColumnNames
        If (Me.akc Is Nothing) Then
            Me.akc = New PlanoSaudeColumnNames()
        End If

        Return Me.akc
    End Function

    ''' <summary>
    ''' Each typed property resolves its Field through GetField with the MyFields slot and the
    ''' column name and converts with the matching typed helper; the s_ properties below build on
    ''' these.
    ''' </summary>
    Public Overridable Property Cod_pls() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.Cod_pls, ColumnNames.Cod_pls))
        End Get
        Set(value As Integer)
            Me.SetInteger(Me.GetField(fields.Cod_pls, ColumnNames.Cod_pls), value)
        End Set
    End Property

    Public Overridable Property CodPes_pls() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.CodPes_pls, ColumnNames.CodPes_pls))
        End Get
        Set(value As Integer)
            Me.SetInteger(Me.GetField(fields.CodPes_pls, ColumnNames.CodPes_pls), value)
        End Set
    End Property

    Public Overridable Property Descricao_pls() As String
        Get
            Return Me.GetString(Me.GetField(fields.Descricao_pls, ColumnNames.Descricao_pls))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.Descricao_pls, ColumnNames.Descricao_pls), value)
        End Set
    End Property

    Public Overridable Property DataAlt_pls() As Date
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataAlt_pls, ColumnNames.DataAlt_pls))
        End Get
        Set(value As Date)
            Me.SetDateTime(Me.GetField(fields.DataAlt_pls, ColumnNames.DataAlt_pls), value)
        End Set
    End Property

    Public Overridable Property UsrAlt_pls() As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrAlt_pls, ColumnNames.UsrAlt_pls))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.UsrAlt_pls, ColumnNames.UsrAlt_pls), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte maps the TinyInt parameter declared for this column.
    ''' </summary>
    Public Overridable Property Anexo_pls() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Anexo_pls, ColumnNames.Anexo_pls))
        End Get
        Set(value As Byte)
            Me.SetByte(Me.GetField(fields.Anexo_pls, ColumnNames.Anexo_pls), value)
        End Set
    End Property

    Public Overridable Property DataInicio_pls() As Date
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataInicio_pls, ColumnNames.DataInicio_pls))
        End Get
        Set(value As Date)
            Me.SetDateTime(Me.GetField(fields.DataInicio_pls, ColumnNames.DataInicio_pls), value)
        End Set
    End Property

    Public Overridable Property DataTermino_pls() As Date
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataTermino_pls, ColumnNames.DataTermino_pls))
        End Get
        Set(value As Date)
            Me.SetDateTime(Me.GetField(fields.DataTermino_pls, ColumnNames.DataTermino_pls), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean maps the Bit parameter declared for this column.
    ''' </summary>
    Public Overridable Property CalcFerias_pls() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.CalcFerias_pls, ColumnNames.CalcFerias_pls))
        End Get
        Set(value As Boolean)
            Me.SetBoolean(Me.GetField(fields.CalcFerias_pls, ColumnNames.CalcFerias_pls), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps the empty string to a null column in both directions. A null Cod_pls reads as "", and
    ''' assigning "" calls SetColumnNull instead of converting; any other text, such as "15", is
    ''' converted by SetIntegerAsString and stored through the Cod_pls setter.
    ''' </summary>
    Public Overridable Property s_Cod_pls() As String
        Get
            If Me.IsColumnNull(ColumnNames.Cod_pls) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.Cod_pls, ColumnNames.Cod_pls))
            End If
        End Get
        Set(value As String)
            ' In VB, comparing Nothing with String.Empty is True, so assigning Nothing also nulls
            ' the column, while whitespace such as " " goes on to conversion.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Cod_pls)
            Else
                Cod_pls = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_pls() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPes_pls) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.CodPes_pls, ColumnNames.CodPes_pls))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodPes_pls)
            Else
                CodPes_pls = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns an empty string always becomes null, so "" can never be stored as a value
    ''' through this property; use Descricao_pls directly for that.
    ''' </summary>
    Public Overridable Property s_Descricao_pls() As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_pls) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Descricao_pls, ColumnNames.Descricao_pls))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Descricao_pls)
            Else
                Descricao_pls = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date reaches the typed setter through SetDateTimeAsString, so the accepted text formats
    ''' are those that helper accepts.
    ''' </summary>
    Public Overridable Property s_DataAlt_pls() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_pls) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_pls, ColumnNames.DataAlt_pls))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_pls)
            Else
                DataAlt_pls = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_pls() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_pls) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_pls, ColumnNames.UsrAlt_pls))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_pls)
            Else
                UsrAlt_pls = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null Anexo_pls reads as "" here, whereas the typed Anexo_pls getter goes through GetByte
    ''' with no null check.
    ''' </summary>
    Public Overridable Property s_Anexo_pls() As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexo_pls) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Anexo_pls, ColumnNames.Anexo_pls))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexo_pls)
            Else
                Anexo_pls = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataInicio_pls() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataInicio_pls) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataInicio_pls, ColumnNames.DataInicio_pls))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataInicio_pls)
            Else
                DataInicio_pls = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataTermino_pls() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataTermino_pls) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataTermino_pls, ColumnNames.DataTermino_pls))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataTermino_pls)
            Else
                DataTermino_pls = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as the other s_ properties; non-empty text is converted by
    ''' SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_CalcFerias_pls() As String
        Get
            If Me.IsColumnNull(ColumnNames.CalcFerias_pls) Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.CalcFerias_pls, ColumnNames.CalcFerias_pls))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CalcFerias_pls)
            Else
                CalcFerias_pls = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds a positional INSERT whose column list follows the parameter order produced by
    ''' CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim i_ColumnNames As New StringBuilder()
        Dim i_ValuePars As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Each parameter name loses its "@", so "@Cod_pls" becomes "[Cod_pls],", and each
        ' parameter adds one "?," placeholder, keeping columns and placeholders equal in count.
        For Each seq As UAUADODB.Parameter In cmd.Parameters
            i_ColumnNames.Append("[")
            i_ColumnNames.Append(seq.Name.Replace("@", ""))
            i_ColumnNames.Append("],")
            i_ValuePars.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the nine parameters the column
        ' list runs "[Cod_pls],...,[CalcFerias_pls]" and the values part is nine "?" separated by
        ' commas. This relies on CreateParameters always adding at least one parameter, because an
        ' empty builder would give a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, i_ColumnNames.ToString(0, i_ColumnNames.Length - 1), i_ValuePars.ToString(0, i_ValuePars.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same nine parameters as the insert; the SET and WHERE text comes from GetSQLUpdate
    ''' based on that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is needed; the declaration text comes first and the DELETE filters
    ''' with GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim delcmd As UAUADODB.Command = New CommandClass()

        delcmd.CommandType = CommandTypeEnum.adCmdText
        delcmd.Parameters.Append(Parameters.Cod_pls)
        delcmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(delcmd)
        delcmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return delcmd
    End Function


    ''' <summary>
    ''' The order here defines the insert column order and the positional "?" bindings, so
    ''' reordering or adding a line changes both together; a new column also needs a ColumnNames
    ''' constant and a Parameters factory with a matching name.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Cod_pls)
        cmd.Parameters.Append(Parameters.CodPes_pls)
        cmd.Parameters.Append(Parameters.Descricao_pls)
        cmd.Parameters.Append(Parameters.DataAlt_pls)
        cmd.Parameters.Append(Parameters.UsrAlt_pls)
        cmd.Parameters.Append(Parameters.Anexo_pls)
        cmd.Parameters.Append(Parameters.DataInicio_pls)
        cmd.Parameters.Append(Parameters.DataTermino_pls)
        cmd.Parameters.Append(Parameters.CalcFerias_pls)
    End Sub

    ''' <summary>
    ''' Cod_pls is the only key column, matching the single parameter declared by LoadByPrimaryKey
    ''' and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {ColumnNames.Cod_pls}

    End Function

    ''' <summary>
    ''' Created by the Joins property and registered with the Query there.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Holds the column-name object created by ColumnNamesCOM.
    ''' </summary>
    Private akc As PlanoSaudeColumnNames

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. Zero
    ''' or a negative index stays on the first row. An index at or beyond RowCount steps
    ''' RowCount - 1 times and leaves the cursor on the last row. For example, with RowCount 3
    ''' and Index 5 there are two MoveNext calls, and with Index 2 there are two, which lands
    ''' on the third row.
    ''' </summary>
    Public Sub Item(Index As Integer)

        If Index >= Me.RowCount Then
            Me.Rewind()

            For I As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()

        For I As Integer = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

    ''' <summary>
    ''' The first access creates the proxy and hands it to Query.SetJoins; later accesses return the
    ''' same proxy, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "Métodos Customizados"
    ''' <summary>
    ''' Only the not-null checks run here; any exception is rethrown unchanged to the caller of
    ''' AddNew, Insert or Alter.
    ''' </summary>
    Private Sub ValidaDados(objPlanoSaudeInfo As PlanoSaudeInfo)
        Try
            ValidaDadosNotNull(objPlanoSaudeInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Cod_pls As Integer)
    End Sub

    ''' <summary>
    ''' Collects each failing field name followed by a comma, such as "Descricao_pls,UsrAlt_pls,"
    ''' when both strings are Nothing, and throws once with the whole list so the caller sees every
    ''' failing field together. An empty string passes the Nothing checks, and CodPes_pls,
    ''' Anexo_pls, DataTermino_pls and CalcFerias_pls are not checked at all.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objPlanoSaudeInfo As PlanoSaudeInfo)
        Dim camposInvalidos As String = ""

        Try
            If objPlanoSaudeInfo.Descricao_pls Is Nothing Then
                camposInvalidos += "Descricao_pls,"
            End If
            If objPlanoSaudeInfo.DataAlt_pls = "#12:00:00 AM#" Then
                camposInvalidos += "DataAlt_pls,"
            End If
            If objPlanoSaudeInfo.UsrAlt_pls Is Nothing Then
                camposInvalidos += "UsrAlt_pls,"
            End If
            If objPlanoSaudeInfo.DataInicio_pls = "#12:00:00 AM#" Then
                camposInvalidos += "DataInicio_pls,"
            End If
            ' The exception is raised only after all four checks have run, never at the first
            ' failure.
            If camposInvalidos <> "" Then
                Dim valida As ExceptionValoresInvalidos
                valida = New ExceptionValoresInvalidos("", camposInvalidos)
                Throw valida
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the loaded rows: when the key is already loaded, that row is overwritten in
    ''' place; otherwise a new row is added. For example, with the row for Cod_pls 7 loaded, passing
    ''' an info with Cod_pls 7 changes that row instead of adding a second one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanoSaudeInfo As PlanoSaudeInfo)
        Try
            ValidaDados(objPlanoSaudeInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objPlanoSaudeInfo)
                ' EOF after FindByPrimaryKey means the key was not found, so a new row is started;
                ' otherwise the cursor stays on the matching row and the assignments below
                ' overwrite it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Validation runs before any row is added or changed, so a failing info leaves the row
            ' set untouched.
            Me.Cod_pls = objPlanoSaudeInfo.Cod_pls
            Me.CodPes_pls = objPlanoSaudeInfo.CodPes_pls
            Me.Descricao_pls = objPlanoSaudeInfo.Descricao_pls
            Me.DataAlt_pls = objPlanoSaudeInfo.DataAlt_pls
            Me.UsrAlt_pls = objPlanoSaudeInfo.UsrAlt_pls
            ' The two nullable columns copy the null state of the info instead of its value, so a
            ' null Anexo_pls stays null rather than becoming the type's default.
            If objPlanoSaudeInfo.IsColumnNull(objPlanoSaudeInfo.ColumnNames().Anexo_pls) Then
                Me.SetColumnNull(objPlanoSaudeInfo.ColumnNames().Anexo_pls)
            Else
                Me.Anexo_pls = objPlanoSaudeInfo.Anexo_pls
            End If
            Me.DataInicio_pls = objPlanoSaudeInfo.DataInicio_pls
            If objPlanoSaudeInfo.IsColumnNull(objPlanoSaudeInfo.ColumnNames().DataTermino_pls) Then
                Me.SetColumnNull(objPlanoSaudeInfo.ColumnNames().DataTermino_pls)
            Else
                Me.DataTermino_pls = objPlanoSaudeInfo.DataTermino_pls
            End If
            ' CalcFerias_pls is always copied as a value, with no null handling.
            Me.CalcFerias_pls = objPlanoSaudeInfo.CalcFerias_pls
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info to the base Insert; a validation failure stops the call
    ''' before the base is reached.
    ''' </summary>
    Public Sub Insert(ByVal objPlanoSaudeInfo As PlanoSaudeInfo)
        Try
            ValidaDados(objPlanoSaudeInfo)
            MyBase.Insert(objPlanoSaudeInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert before the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objPlanoSaudeInfo As PlanoSaudeInfo)
        Try
            ValidaDados(objPlanoSaudeInfo)
            MyBase.Alter(objPlanoSaudeInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only Cod_pls is filled in, which is the only field Delete(info) reads itself before passing
    ''' the info to the base Delete.
    ''' </summary>
    Public Sub Delete(ByVal Cod_pls As Integer)
        Try
            ValidaDELETE(Cod_pls)
            Dim ValuesInfo As PlanoSaudeInfo
            ValuesInfo = New PlanoSaudeInfo
            ValuesInfo.Cod_pls = Cod_pls
            Delete(ValuesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then removes the matching row from the loaded set, so the
    ''' in-memory rows stay consistent with the delete.
    ''' </summary>
    Public Sub Delete(ByVal objPlanoSaudeInfo As PlanoSaudeInfo)
        Try
            ValidaDELETE(objPlanoSaudeInfo.Cod_pls)
            MyBase.Delete(objPlanoSaudeInfo)
            ' With no rows loaded there is nothing to remove locally.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro() 'Chama o Filtro e Armazena a posicao do Registro
                ' A fresh info carrying only the key is used for the lookup, separate from the
                ' info passed in.
                Dim objPlanoSaudeInfoKey As PlanoSaudeInfo = New PlanoSaudeInfo()
                objPlanoSaudeInfoKey.Cod_pls = objPlanoSaudeInfo.Cod_pls
                Me.FindByPrimaryKey(objPlanoSaudeInfoKey)
                ' The row is removed and accepted only when it was found, so deleting a key that
                ' is not loaded leaves the loaded rows unchanged.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro() 'Restaura o Filtro e Posiciona no Registro anterior
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new PlanoSaudeInfo. When the cursor is at BOF or EOF there is
    ''' no current row, and an info with default values is returned instead of raising an error.
    ''' </summary>
    Public Function GetInfoData() As PlanoSaudeInfo
        Dim objPlanoSaudeInfo As PlanoSaudeInfo = New PlanoSaudeInfo()

        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            objPlanoSaudeInfo.Cod_pls = Me.Cod_pls
            objPlanoSaudeInfo.CodPes_pls = Me.CodPes_pls
            objPlanoSaudeInfo.Descricao_pls = Me.Descricao_pls
            objPlanoSaudeInfo.DataAlt_pls = Me.DataAlt_pls
            objPlanoSaudeInfo.UsrAlt_pls = Me.UsrAlt_pls
            ' Null nullable columns are left unassigned in the info, mirroring the null handling
            ' in AddNew.
            If Not Me.IsColumnNull(_PlanoSaude.ColumnNames.Anexo_pls) Then
                objPlanoSaudeInfo.Anexo_pls = Me.Anexo_pls
            End If
            objPlanoSaudeInfo.DataInicio_pls = Me.DataInicio_pls
            If Not Me.IsColumnNull(_PlanoSaude.ColumnNames.DataTermino_pls) Then
                objPlanoSaudeInfo.DataTermino_pls = Me.DataTermino_pls
            End If
            objPlanoSaudeInfo.CalcFerias_pls = Me.CalcFerias_pls
        End If

        Return objPlanoSaudeInfo
    End Function
#End Region
End Class
