' Gives the DistribuicaoLucroComposicaoSocio table a typed data-access layer on top of
' SqlClientEntity. Five typed and five string-valued properties read and write the current row of
' the loaded recordset. Where, Aggregate and Joins expose helpers, built on first use, that
' register filter, aggregate and join parameters on the shared Query object. Insert, update and
' delete are built as ADO text commands with positional "?" placeholders, so the parameter order
' set by CreateParameters has to match the column order of the generated SQL. The public AddNew,
' Insert, Alter and Delete methods take an info object, run ValidaDados first and then hand off to
' the base class, while GetInfoData copies the current row back into an info object.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL

' _DistribuicaoLucroComposicaoSocio is a class which provides the data access level for the 'DistribuicaoLucroComposicaoSocio' table. This class is the base class
' for the DistribuicaoLucroComposicaoSocio class, which is the Business Logic level class.

Public MustInherit Class _DistribuicaoLucroComposicaoSocio : Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters per column. Each column property creates its WhereParameter on first
    ''' access through TearOff and caches it, so repeated reads of Where.Iddlc_dlcs return the same
    ''' parameter and add it to the query only once.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class WhereClause

        Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity

        End Sub

        ''' <summary>
        ''' Created on first use and kept for the life of this clause; it only holds a back
        ''' reference to the clause, so one instance serves all columns.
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
        ''' Drops every cached parameter and flushes the query's where list together, so the next
        ''' property access creates and registers a fresh condition; clearing only the caches would
        ''' leave the old conditions in the query.
        ''' </summary>
        Sub WhereClauseReset()

            _Id_dlcs_W = Nothing
            _Iddlc_dlcs_W = Nothing
            _EmpresaSocio_dlcs_W = Nothing
            _CodPesSocio_dlcs_W = Nothing
            _PercentualSocio_dlcs_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Example: the first read creates an Igual condition on Id_dlcs and registers it with the
        ''' query; a second read returns that same cached object without registering again.
        ''' </summary>
        Public ReadOnly Property Id_dlcs() As WhereParameter
            Get
                If _Id_dlcs_W Is Nothing Then
                    _Id_dlcs_W = TearOff.Id_dlcs
                End If
                Return _Id_dlcs_W
            End Get
        End Property

        Public ReadOnly Property Iddlc_dlcs() As WhereParameter
            Get
                If _Iddlc_dlcs_W Is Nothing Then
                    _Iddlc_dlcs_W = TearOff.Iddlc_dlcs
                End If
                Return _Iddlc_dlcs_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSocio_dlcs() As WhereParameter
            Get
                If _EmpresaSocio_dlcs_W Is Nothing Then
                    _EmpresaSocio_dlcs_W = TearOff.EmpresaSocio_dlcs
                End If
                Return _EmpresaSocio_dlcs_W
            End Get
        End Property

        Public ReadOnly Property CodPesSocio_dlcs() As WhereParameter
            Get
                If _CodPesSocio_dlcs_W Is Nothing Then
                    _CodPesSocio_dlcs_W = TearOff.CodPesSocio_dlcs
                End If
                Return _CodPesSocio_dlcs_W
            End Get
        End Property

        Public ReadOnly Property PercentualSocio_dlcs() As WhereParameter
            Get
                If _PercentualSocio_dlcs_W Is Nothing Then
                    _PercentualSocio_dlcs_W = TearOff.PercentualSocio_dlcs
                End If
                Return _PercentualSocio_dlcs_W
            End Get
        End Property

        ''' <summary>
        '''  Utiliza Tear off para criar os parametros de uma clausula where para integer
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the cached properties on WhereClause, every read here builds a new
            ''' WhereParameter with the Igual operand and adds it to the query against QuerySource,
            ''' so reading TearOff.Id_dlcs twice registers two conditions.
            ''' </summary>
            Public ReadOnly Property Id_dlcs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dlcs, Parameters.Id_dlcs, WhereParameter.Operand.Igual)
                    ' Reaches the entity through the owning clause, so conditions land on the same
                    ' Query that WhereClauseReset flushes.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Iddlc_dlcs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Iddlc_dlcs, Parameters.Iddlc_dlcs, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSocio_dlcs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaSocio_dlcs, Parameters.EmpresaSocio_dlcs, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesSocio_dlcs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesSocio_dlcs, Parameters.CodPesSocio_dlcs, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PercentualSocio_dlcs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PercentualSocio_dlcs, Parameters.PercentualSocio_dlcs, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Per-column caches; Nothing means the condition has not been registered since
        ''' construction or since the last reset.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        Private _Id_dlcs_W As WhereParameter = Nothing
        Private _Iddlc_dlcs_W As WhereParameter = Nothing
        Private _EmpresaSocio_dlcs_W As WhereParameter = Nothing
        Private _CodPesSocio_dlcs_W As WhereParameter = Nothing
        Private _PercentualSocio_dlcs_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the conditions; set once by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Created on first access with this entity and then reused, so conditions added through Where
    ''' accumulate on one clause until WhereClauseReset is called.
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
    ''' Same cached pattern as WhereClause, but for aggregate columns: the first access to a column
    ''' creates an AggregateParameter and adds it to the query, and later accesses return the cached
    ''' one.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity

        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the query in one step, so
        ''' the caches and the query's aggregate list stay in agreement.
        ''' </summary>
        Sub AggregateClauseReset()

            _Id_dlcs_W = Nothing
            _Iddlc_dlcs_W = Nothing
            _EmpresaSocio_dlcs_W = Nothing
            _CodPesSocio_dlcs_W = Nothing
            _PercentualSocio_dlcs_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Example: reading Aggregate.Id_dlcs twice yields one AggregateParameter and one entry in
        ''' the query.
        ''' </summary>
        Public ReadOnly Property Id_dlcs() As AggregateParameter
            Get
                If _Id_dlcs_W Is Nothing Then
                    _Id_dlcs_W = TearOff.Id_dlcs
                End If
                Return _Id_dlcs_W
            End Get
        End Property

        Public ReadOnly Property Iddlc_dlcs() As AggregateParameter
            Get
                If _Iddlc_dlcs_W Is Nothing Then
                    _Iddlc_dlcs_W = TearOff.Iddlc_dlcs
                End If
                Return _Iddlc_dlcs_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSocio_dlcs() As AggregateParameter
            Get
                If _EmpresaSocio_dlcs_W Is Nothing Then
                    _EmpresaSocio_dlcs_W = TearOff.EmpresaSocio_dlcs
                End If
                Return _EmpresaSocio_dlcs_W
            End Get
        End Property

        Public ReadOnly Property CodPesSocio_dlcs() As AggregateParameter
            Get
                If _CodPesSocio_dlcs_W Is Nothing Then
                    _CodPesSocio_dlcs_W = TearOff.CodPesSocio_dlcs
                End If
                Return _CodPesSocio_dlcs_W
            End Get
        End Property

        Public ReadOnly Property PercentualSocio_dlcs() As AggregateParameter
            Get
                If _PercentualSocio_dlcs_W Is Nothing Then
                    _PercentualSocio_dlcs_W = TearOff.PercentualSocio_dlcs
                End If
                Return _PercentualSocio_dlcs_W
            End Get
        End Property

        ''' <summary>
        '''  Utiliza Tear off para criar os parametros de uma Coluna de agregaçao 
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read creates a new AggregateParameter from the column name and ADO parameter
            ''' and adds it to the query; unlike the where tear-off, no query source is passed, and
            ''' the variable named where holds an aggregate.
            ''' </summary>
            Public ReadOnly Property Id_dlcs() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlcs, Parameters.Id_dlcs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Iddlc_dlcs() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Iddlc_dlcs, Parameters.Iddlc_dlcs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSocio_dlcs() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaSocio_dlcs, Parameters.EmpresaSocio_dlcs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesSocio_dlcs() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesSocio_dlcs, Parameters.CodPesSocio_dlcs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PercentualSocio_dlcs() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PercentualSocio_dlcs, Parameters.PercentualSocio_dlcs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Private _tearOff As TearOffAggregateParameter

        Private _Id_dlcs_W As AggregateParameter = Nothing
        Private _Iddlc_dlcs_W As AggregateParameter = Nothing
        Private _EmpresaSocio_dlcs_W As AggregateParameter = Nothing
        Private _CodPesSocio_dlcs_W As AggregateParameter = Nothing
        Private _PercentualSocio_dlcs_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Created for this entity on first access and reused, so aggregate columns accumulate until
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
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and lets callers add join conditions and result
    ''' columns for the joined table. The per-column caches live in this wrapper, while the
    ''' conditions themselves are stored in the JoinParameter's JoinConditions.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter

        End Sub

        ''' <summary>
        ''' Built around the JoinParameter rather than this wrapper, so conditions it creates go
        ''' straight into the shared JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name through to the joined table's result column list;
        ''' ClearResultColumn empties that same list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached per-column fields together; clearing only
        ''' the dictionary would leave the properties returning conditions the JoinParameter no
        ''' longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            Id_dlcs_J = Nothing
            Iddlc_dlcs_J = Nothing
            EmpresaSocio_dlcs_J = Nothing
            CodPesSocio_dlcs_J = Nothing
            PercentualSocio_dlcs_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition keyed by a column reference and returns the existing one when the key
        ''' is already present, so no duplicate is stored. With FromJoinClause Nothing the key is
        ''' the parameter name without "@"; otherwise it is qualified by that clause's alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                         ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Igual) _
                                         As Talledex.UAU.DAL.JoinCondition

            Dim str As String
            If FromJoinClause Is Nothing Then
                str = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause with JoinedAlias "d" and the parameter "@Iddlc_dlcs"
                ' gives the key "[d].[Iddlc_dlcs]"; with no clause the same parameter gives
                ' "Iddlc_dlcs".
                str = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A repeated call with the same key returns the first condition, so a different
            ' Operand passed on a later call has no effect.
            If _joinparameter.JoinConditions.ContainsKey(str) Then
                Return _joinparameter.JoinConditions(str)
            End If

            ' The new condition gets an empty third argument and the Operand passed in, which
            ' defaults to Igual.
            Dim newFromJoinColumn As New Talledex.UAU.DAL.JoinCondition(str, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(newFromJoinColumn)
            Return newFromJoinColumn
        End Function



        ''' <summary>
        ''' Reads the tear-off once and keeps the result, so later reads skip the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Id_dlcs() As Talledex.UAU.DAL.JoinCondition
            Get
                If Id_dlcs_J Is Nothing Then Id_dlcs_J = TearOff.Id_dlcs
                Return Id_dlcs_J
            End Get
        End Property
        Public ReadOnly Property Iddlc_dlcs() As Talledex.UAU.DAL.JoinCondition
            Get
                If Iddlc_dlcs_J Is Nothing Then Iddlc_dlcs_J = TearOff.Iddlc_dlcs
                Return Iddlc_dlcs_J
            End Get
        End Property
        Public ReadOnly Property EmpresaSocio_dlcs() As Talledex.UAU.DAL.JoinCondition
            Get
                If EmpresaSocio_dlcs_J Is Nothing Then EmpresaSocio_dlcs_J = TearOff.EmpresaSocio_dlcs
                Return EmpresaSocio_dlcs_J
            End Get
        End Property
        Public ReadOnly Property CodPesSocio_dlcs() As Talledex.UAU.DAL.JoinCondition
            Get
                If CodPesSocio_dlcs_J Is Nothing Then CodPesSocio_dlcs_J = TearOff.CodPesSocio_dlcs
                Return CodPesSocio_dlcs_J
            End Get
        End Property
        Public ReadOnly Property PercentualSocio_dlcs() As Talledex.UAU.DAL.JoinCondition
            Get
                If PercentualSocio_dlcs_J Is Nothing Then PercentualSocio_dlcs_J = TearOff.PercentualSocio_dlcs
                Return PercentualSocio_dlcs_J
            End Get
        End Property
        ''' <summary>
        '''  Utiliza Tear off para criar os parametros de uma clausula Join
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public Class TearOffJoinParameter
            ''' <summary>
            ''' Holds the JoinParameter directly, so lookups and additions work on its
            ''' JoinConditions dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Returns the condition already stored under "Id_dlcs" if there is one; otherwise
            ''' creates an Igual condition on this column, tagged with the table name, and adds it
            ''' to the JoinParameter.
            ''' </summary>
            Public ReadOnly Property Id_dlcs() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Id_dlcs") Then Return _clause.JoinConditions("Id_dlcs")

                    Dim where As New Talledex.UAU.DAL.JoinCondition(ColumnNames.Id_dlcs, Parameters.Id_dlcs, "", WhereParameter.Operand.Igual, False, Nothing, "DistribuicaoLucroComposicaoSocio")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Iddlc_dlcs() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Iddlc_dlcs") Then Return _clause.JoinConditions("Iddlc_dlcs")

                    Dim where As New Talledex.UAU.DAL.JoinCondition(ColumnNames.Iddlc_dlcs, Parameters.Iddlc_dlcs, "", WhereParameter.Operand.Igual, False, Nothing, "DistribuicaoLucroComposicaoSocio")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSocio_dlcs() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("EmpresaSocio_dlcs") Then Return _clause.JoinConditions("EmpresaSocio_dlcs")

                    Dim where As New Talledex.UAU.DAL.JoinCondition(ColumnNames.EmpresaSocio_dlcs, Parameters.EmpresaSocio_dlcs, "", WhereParameter.Operand.Igual, False, Nothing, "DistribuicaoLucroComposicaoSocio")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesSocio_dlcs() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodPesSocio_dlcs") Then Return _clause.JoinConditions("CodPesSocio_dlcs")

                    Dim where As New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodPesSocio_dlcs, Parameters.CodPesSocio_dlcs, "", WhereParameter.Operand.Igual, False, Nothing, "DistribuicaoLucroComposicaoSocio")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PercentualSocio_dlcs() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PercentualSocio_dlcs") Then Return _clause.JoinConditions("PercentualSocio_dlcs")

                    Dim where As New Talledex.UAU.DAL.JoinCondition(ColumnNames.PercentualSocio_dlcs, Parameters.PercentualSocio_dlcs, "", WhereParameter.Operand.Igual, False, Nothing, "DistribuicaoLucroComposicaoSocio")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property
            Private _clause As JoinParameter
        End Class


        ''' <summary>
        ''' Per-wrapper caches; JoinsProxy builds a new JoinClause on every indexer call, so these
        ''' start empty each time.
        ''' </summary>
        Private Id_dlcs_J As Talledex.UAU.DAL.JoinCondition
        Private Iddlc_dlcs_J As Talledex.UAU.DAL.JoinCondition
        Private EmpresaSocio_dlcs_J As Talledex.UAU.DAL.JoinCondition
        Private CodPesSocio_dlcs_J As Talledex.UAU.DAL.JoinCondition
        Private PercentualSocio_dlcs_J As Talledex.UAU.DAL.JoinCondition


        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
    End Class

    ''' <summary>
    ''' Typed view over the base list of join parameters; its indexer wraps the stored JoinParameter
    ''' for an alias in a JoinClause.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias returns Nothing instead of throwing, so callers have to check
                ' the result before using it.
                If Me.Contains(JoinedAlias) Then
                    ' A new wrapper is built on each call, so two reads of the same alias give
                    ' distinct JoinClause objects that share one JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Builds a parameterised INSERT for the non-key columns and reads the new identity value back
    ''' through an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim SqlInsert As New StringBuilder
        Dim SqlValues As New StringBuilder

        'Outro metodo de verificar os campos é o seguinte
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Appends the five parameters with Id_dlcs last; the loop and the final "?" below depend
        ' on that order, because ADO binds "?" placeholders by position.
        Me.CreateParameters(cmd)

        For Each ADOParametro As UAUADODB.Parameter In cmd.Parameters

            ' Id_dlcs is the identity column, so it is left out of the column and value lists and
            ' only receives the generated value.
            If ADOParametro.Name <> Parameters.Id_dlcs.Name Then
                SqlInsert.Append("[")
                SqlInsert.Append(ADOParametro.Name.Replace("@", ""))
                SqlInsert.Append("],")
                SqlValues.Append("?,")
            End If

        Next

        Dim NovoParametro As New UAUADODB.ParameterClass
        ' Marks the key parameter as output so the value assigned by the trailing SELECT comes
        ' back on the command.
        cmd.Parameters(Parameters.Id_dlcs.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' Example result: INSERT INTO [DistribuicaoLucroComposicaoSocio]
        ' ([Iddlc_dlcs],[EmpresaSocio_dlcs],[CodPesSocio_dlcs],[PercentualSocio_dlcs]) VALUES
        ' (?,?,?,?) SELECT ? = SCOPE_IDENTITY(). ToString(0, Length - 1) drops the trailing comma
        ' of each list; the four value placeholders bind to the first four parameters and the last
        ' one binds to Id_dlcs.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, SqlInsert.ToString(0, SqlInsert.Length - 1), SqlValues.ToString(0, SqlValues.Length - 1), "?"})
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert and leaves the SQL text to GetSQLUpdate,
    ''' which receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended; the DELETE text goes after the declaration text that
    ''' CriaDeclaracaoParametros builds from the command's parameters, with the condition from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim SqlWhere As New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Id_dlcs)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' The insert builder skips Id_dlcs and puts its placeholder last, so Id_dlcs has to stay the
    ''' final parameter; a new column belongs before it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Iddlc_dlcs)
        cmd.Parameters.Append(Parameters.EmpresaSocio_dlcs)
        cmd.Parameters.Append(Parameters.CodPesSocio_dlcs)
        cmd.Parameters.Append(Parameters.PercentualSocio_dlcs)
        cmd.Parameters.Append(Parameters.Id_dlcs)

    End Sub

    ''' <summary>
    ''' Returns the single key column, the same one GetIdentityField reports and the insert treats
    ''' as output-only.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Id_dlcs"}

    End Function

    Protected Overrides Function GetIdentityField() As String

        Return "Id_dlcs"

    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so the cost
    ''' grows with Index. Index 0 or below gives the first row. With RowCount 3, Index 2 takes
    ''' two steps to the third row. Index 5 takes two steps and leaves the cursor on the last
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With RowCount 0, any Index of 0 or more lands here; Rewind runs and the loop from 0 to
        ' -2 does nothing.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' Index - 1 is the last loop value, so exactly Index MoveNext calls follow the
                ' rewind.
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Created on first read of Joins and registered once with the query through SetJoins, so joins
    ''' added later are seen by that same Query.
    ''' </summary>
    Private _joins As JoinsProxy
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs before AddNew, Insert and Alter; the catch rethrows unchanged, so any validation
    ''' exception reaches the caller as thrown.
    ''' </summary>
    Private Sub ValidaDados(objDistribuicaoLucroComposicaoSocioInfo As DistribuicaoLucroComposicaoSocioInfo)
        Try
            ValidaDadosNotNull(objDistribuicaoLucroComposicaoSocioInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(Id_dlcs As Int32)


    End Sub

    ''' <summary>
    ''' Collects problems in exceptionMessage and throws ExceptionValoresInvalidos only when that
    ''' message is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objDistribuicaoLucroComposicaoSocioInfo As DistribuicaoLucroComposicaoSocioInfo)

        Dim exceptionMessage As String = ""

        Try
            If exceptionMessage <> "" Then
                Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", exceptionMessage)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#Region "Métodos Públicos"
    ''' <summary>
    ''' Fills a row from the info object. If rows are loaded it first looks for the key and
    ''' overwrites the found row, adding a new one only when the search ends at EOF; with no rows
    ''' loaded it always adds.
    ''' </summary>
    Public Overloads Sub AddNew(objDistribuicaoLucroComposicaoSocioInfo As DistribuicaoLucroComposicaoSocioInfo)
        Try
            ValidaDados(objDistribuicaoLucroComposicaoSocioInfo)

            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, and the EOF check reads that position, so the
                ' setters that follow write into the matched row when one exists.
                Me.FindByPrimaryKey(objDistribuicaoLucroComposicaoSocioInfo)
                If ((CType(Me.DefaultView, UAUADODB.RecordsetClass)).EOF = True) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Id_dlcs is not copied; Iddlc_dlcs and PercentualSocio_dlcs are set unconditionally.
            Me.Iddlc_dlcs = objDistribuicaoLucroComposicaoSocioInfo.Iddlc_dlcs
            ' EmpresaSocio_dlcs and CodPesSocio_dlcs carry nulls across: a null in the info object
            ' becomes a null column rather than the typed default.
            If objDistribuicaoLucroComposicaoSocioInfo.IsColumnNull(objDistribuicaoLucroComposicaoSocioInfo.ColumnNames().EmpresaSocio_dlcs) Then
                Me.SetColumnNull(objDistribuicaoLucroComposicaoSocioInfo.ColumnNames().EmpresaSocio_dlcs)
            Else
                Me.EmpresaSocio_dlcs = objDistribuicaoLucroComposicaoSocioInfo.EmpresaSocio_dlcs
            End If
            If objDistribuicaoLucroComposicaoSocioInfo.IsColumnNull(objDistribuicaoLucroComposicaoSocioInfo.ColumnNames().CodPesSocio_dlcs) Then
                Me.SetColumnNull(objDistribuicaoLucroComposicaoSocioInfo.ColumnNames().CodPesSocio_dlcs)
            Else
                Me.CodPesSocio_dlcs = objDistribuicaoLucroComposicaoSocioInfo.CodPesSocio_dlcs
            End If
            Me.PercentualSocio_dlcs = objDistribuicaoLucroComposicaoSocioInfo.PercentualSocio_dlcs
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets the base Insert run, then returns the Id_dlcs held by the info object after
    ''' that call.
    ''' </summary>
    Public Function Insert(objDistribuicaoLucroComposicaoSocioInfo As DistribuicaoLucroComposicaoSocioInfo) As Integer
        Try
            ValidaDados(objDistribuicaoLucroComposicaoSocioInfo)
            MyBase.Insert(objDistribuicaoLucroComposicaoSocioInfo)
            Return objDistribuicaoLucroComposicaoSocioInfo.Id_dlcs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates and passes the whole info object to the base Alter.
    ''' </summary>
    Public Sub Alter(objDistribuicaoLucroComposicaoSocioInfo As DistribuicaoLucroComposicaoSocioInfo)
        Try
            ValidaDados(objDistribuicaoLucroComposicaoSocioInfo)
            MyBase.Alter(objDistribuicaoLucroComposicaoSocioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key and delegates to the other overload, so both
    ''' paths share the same steps.
    ''' </summary>
    Public Sub Delete(Id_dlcs As Int32)
        Try
            ValidaDELETE(Id_dlcs)

            Dim objDistribuicaoLucroComposicaoSocioInfo As New DistribuicaoLucroComposicaoSocioInfo
            objDistribuicaoLucroComposicaoSocioInfo.Id_dlcs = Id_dlcs
            Delete(objDistribuicaoLucroComposicaoSocioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, keeps the loaded recordset in step. When rows are loaded it saves
    ''' position and filter, finds the deleted key, removes that row locally and accepts the change,
    ''' then restores position and filter.
    ''' </summary>
    Public Sub Delete(objDistribuicaoLucroComposicaoSocioInfo As DistribuicaoLucroComposicaoSocioInfo)
        Dim QualerCusa As DistribuicaoLucroComposicaoSocio = New DistribuicaoLucroComposicaoSocio()
        Try
            ValidaDELETE(objDistribuicaoLucroComposicaoSocioInfo.Id_dlcs)
            MyBase.Delete(objDistribuicaoLucroComposicaoSocioInfo)
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                Dim objDistribuicaoLucroComposicaoSocio As New DistribuicaoLucroComposicaoSocioInfo
                ' A fresh info object with only Id_dlcs set is used for the search.
                objDistribuicaoLucroComposicaoSocio.Id_dlcs = objDistribuicaoLucroComposicaoSocioInfo.Id_dlcs
                Me.FindByPrimaryKey(objDistribuicaoLucroComposicaoSocio)
                ' If the key is not among the loaded rows, EOF is true and the recordset is left
                ' unchanged.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' adAffectCurrent limits the delete and the accept to the row FindByPrimaryKey
                    ' landed on.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, where EOF or BOF is
    ''' true, it returns the object with its default values.
    ''' </summary>
    Public Function GetInfoData() As DistribuicaoLucroComposicaoSocioInfo
        Dim objDistribuicaoLucroComposicaoSocio As New DistribuicaoLucroComposicaoSocioInfo

        ' Both checks are needed because the cursor can sit before the first row as well as after
        ' the last.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then

            objDistribuicaoLucroComposicaoSocio.Id_dlcs = Me.Id_dlcs

            objDistribuicaoLucroComposicaoSocio.Iddlc_dlcs = Me.Iddlc_dlcs

            ' Null columns are skipped, so the info object keeps its own default for them.
            If Not Me.IsColumnNull(ColumnNames.EmpresaSocio_dlcs) Then
                objDistribuicaoLucroComposicaoSocio.EmpresaSocio_dlcs = Me.EmpresaSocio_dlcs
            End If

            If Not Me.IsColumnNull(ColumnNames.CodPesSocio_dlcs) Then
                objDistribuicaoLucroComposicaoSocio.CodPesSocio_dlcs = Me.CodPesSocio_dlcs
            End If

            objDistribuicaoLucroComposicaoSocio.PercentualSocio_dlcs = Me.PercentualSocio_dlcs

        End If

        Return objDistribuicaoLucroComposicaoSocio

    End Function

    ''' <summary>
    ''' Factories for ADO parameters named after each column with an "@" prefix; every property read
    ''' calls CriaADODBAParameter again rather than returning a stored object.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Id_dlcs As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Id_dlcs", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Iddlc_dlcs As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Iddlc_dlcs", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaSocio_dlcs As UAUADODB.Parameter
            Get
                ' SmallInt matches the Int16 type of the EmpresaSocio_dlcs property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaSocio_dlcs", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesSocio_dlcs As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesSocio_dlcs", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PercentualSocio_dlcs As UAUADODB.Parameter
            Get
                ' The only parameter given with an ADO data type, and the only one with two extra
                ' size arguments, 18 and 15.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PercentualSocio_dlcs", UAUADODB.DataTypeEnum.adDouble, 18, CShort(15))
            End Get
        End Property

    End Class


    ''' <summary>
    ''' COM-visible copy of the ColumnNames constants as instance properties, handed out by
    ''' ColumnNamesCOM; both sets hold the same strings.
    ''' </summary>
    <ComClass()> Public Class DistribuicaoLucroComposicaoSocioColumnNames

        Public ReadOnly Property Id_dlcs As String
            Get
                Return "Id_dlcs"
            End Get
        End Property

        Public ReadOnly Property Iddlc_dlcs As String
            Get
                Return "Iddlc_dlcs"
            End Get
        End Property

        Public ReadOnly Property EmpresaSocio_dlcs As String
            Get
                Return "EmpresaSocio_dlcs"
            End Get
        End Property

        Public ReadOnly Property CodPesSocio_dlcs As String
            Get
                Return "CodPesSocio_dlcs"
            End Get
        End Property

        Public ReadOnly Property PercentualSocio_dlcs As String
            Get
                Return "PercentualSocio_dlcs"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Used by the where, aggregate and join helpers and by the null checks. Each name equals the
    ''' matching parameter name without "@", which is how the insert and AddJoinCondition build
    ''' column references.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class ColumnNames
        Public Const Id_dlcs As String = "Id_dlcs"
        Public Const Iddlc_dlcs As String = "Iddlc_dlcs"
        Public Const EmpresaSocio_dlcs As String = "EmpresaSocio_dlcs"
        Public Const CodPesSocio_dlcs As String = "CodPesSocio_dlcs"
        Public Const PercentualSocio_dlcs As String = "PercentualSocio_dlcs"

    End Class

    ''' <summary>
    ''' One slot per column; each typed property passes its slot together with the column name to
    ''' GetField.
    ''' </summary>
    Private Class MyFields

        Public Property Id_dlcs As UAUADODB.Field

        Public Property Iddlc_dlcs As UAUADODB.Field

        Public Property EmpresaSocio_dlcs As UAUADODB.Field

        Public Property CodPesSocio_dlcs As UAUADODB.Field

        Public Property PercentualSocio_dlcs As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Shared by all typed properties of this instance.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' QuerySource is the table name placed into every SQL text built here, as in INSERT INTO [{0}]
    ''' and SELECT * FROM.
    ''' </summary>
    Public Sub New()
        MyBase.QuerySource = "DistribuicaoLucroComposicaoSocio"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table; no parameters are needed, so the list is Nothing.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Declares the key parameter, then selects from the table with the primary-key condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Id_dlcs As Integer) As Boolean

        Dim Sql As String
        Dim listaParametros As New ListDictionary()
        Dim WherePrimaryKey As String = ""


        listaParametros.Add(Parameters.Id_dlcs, Id_dlcs)
        Sql = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' WherePrimaryKey is still empty here, so Sql ends with " WHERE "; the condition from
        ' GetWherePrimaryKey is appended only in the LoadFromSql call below.
        Sql = Sql & "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " & WherePrimaryKey
        WherePrimaryKey = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(Sql & WherePrimaryKey, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Private _ph As DistribuicaoLucroComposicaoSocioColumnNames
    ''' <summary>
    ''' Creates the COM-visible names object on the first call and returns the same instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As DistribuicaoLucroComposicaoSocioColumnNames
        If _ph Is Nothing Then
            _ph = New DistribuicaoLucroComposicaoSocioColumnNames
        End If
        Return _ph
    End Function

    ''' <summary>
    ''' Reads and writes the field of the current row with no null check of its own; s_Id_dlcs is
    ''' the variant that maps null to an empty string.
    ''' </summary>
    Public Overridable Property Id_dlcs As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.Id_dlcs, "Id_dlcs"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.Id_dlcs, "Id_dlcs"), Value)
        End Set
    End Property

    Public Overridable Property Iddlc_dlcs As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.Iddlc_dlcs, "Iddlc_dlcs"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.Iddlc_dlcs, "Iddlc_dlcs"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 to match the SmallInt parameter of this column.
    ''' </summary>
    Public Overridable Property EmpresaSocio_dlcs As Int16
        Get
            Return Me.GetShort(Me.GetField(Me.fields.EmpresaSocio_dlcs, "EmpresaSocio_dlcs"))
        End Get
        Set(ByVal Value As Int16)
            Me.SetShort(Me.GetField(Me.fields.EmpresaSocio_dlcs, "EmpresaSocio_dlcs"), Value)
        End Set
    End Property

    Public Overridable Property CodPesSocio_dlcs As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.CodPesSocio_dlcs, "CodPesSocio_dlcs"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.CodPesSocio_dlcs, "CodPesSocio_dlcs"), Value)
        End Set
    End Property

    Public Overridable Property PercentualSocio_dlcs As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PercentualSocio_dlcs, "PercentualSocio_dlcs"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PercentualSocio_dlcs, "PercentualSocio_dlcs"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column in which an empty string stands for null. Reading a null gives "",
    ''' assigning "" sets the column null, and any other text is converted by SetIntegerAsString and
    ''' stored through Id_dlcs.
    ''' </summary>
    Public Overridable Property s_Id_dlcs As String
        Get
            If Me.IsColumnNull(ColumnNames.Id_dlcs) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.Id_dlcs, "Id_dlcs"))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Id_dlcs)
            Else
                Me.Id_dlcs = Me.SetIntegerAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_Iddlc_dlcs As String
        Get
            If Me.IsColumnNull(ColumnNames.Iddlc_dlcs) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.Iddlc_dlcs, "Iddlc_dlcs"))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Iddlc_dlcs)
            Else
                Me.Iddlc_dlcs = Me.SetIntegerAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "12" passes through SetShortAsString to EmpresaSocio_dlcs; assigning ""
    ''' makes the column null, which AddNew and GetInfoData also treat as absent.
    ''' </summary>
    Public Overridable Property s_EmpresaSocio_dlcs As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaSocio_dlcs) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.EmpresaSocio_dlcs, "EmpresaSocio_dlcs"))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EmpresaSocio_dlcs)
            Else
                Me.EmpresaSocio_dlcs = Me.SetShortAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_CodPesSocio_dlcs As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPesSocio_dlcs) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.CodPesSocio_dlcs, "CodPesSocio_dlcs"))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodPesSocio_dlcs)
            Else
                Me.CodPesSocio_dlcs = Me.SetIntegerAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same empty-string rule for the double column, converted with GetDoubleAsString and
    ''' SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_PercentualSocio_dlcs As String
        Get
            If Me.IsColumnNull(ColumnNames.PercentualSocio_dlcs) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PercentualSocio_dlcs, "PercentualSocio_dlcs"))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PercentualSocio_dlcs)
            Else
                Me.PercentualSocio_dlcs = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property



End Class
