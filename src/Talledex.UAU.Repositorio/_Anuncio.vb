' Maps the Anuncio table onto a SqlClientEntity. Typed and string-valued properties read and write
' the current row, and the ADO commands for insert, update and delete are built from one shared
' set of parameters. Query building goes through three helpers created on first use: Where,
' Aggregate and Joins. Each registers a column's condition on the entity's Query the first time
' that column property is read, and later reads return the same object until a reset. The
' Info-based methods at the end validate an AnuncioInfo and hand it to the base class. Deletes
' also drop the matching row from the recordset held in memory.
#Region "Usings"
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
#End Region

''' <summary>
''' Abstract entity for the Anuncio table. Its nested classes supply the parameter objects
''' (Parameters) and column names (ColumnNames) that every query, command and property below builds
''' on.
''' </summary>
Public MustInherit Class _Anuncio
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name placed in every SQL string built here. It is also the source
    ''' passed when where parameters are registered, so it must be set before any of them is used.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "Anuncio"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Holds one WhereParameter per column for the entity it was built with. Every condition is
    ''' registered on that entity's Query rather than kept here.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that the tear-off can reach entity.Query and entity.QuerySource
        ''' when it registers conditions.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and reused afterwards, so all cached column properties below
        ''' register through one tear-off instance.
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
        ''' Unlike the cached properties of WhereClause, every read of a property here builds a new
        ''' Equal condition and adds it to the query. Reading Num_anu twice therefore adds two
        ''' conditions on the same column, which gives a way to put two bounds on one column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_anu() As WhereParameter
                Get
                    ' The column name comes from ColumnNames and the typed parameter from
                    ' Parameters. The condition starts with the Equal operand and is registered
                    ' under QuerySource ("Anuncio") before it is returned, so the caller can still
                    ' change it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_anu, Parameters.Num_anu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDvg_anu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDvg_anu, Parameters.CodDvg_anu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_anu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_anu, Parameters.UsrCad_anu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_anu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_anu, Parameters.DataCad_anu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAnuncio_anu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnuncio_anu, Parameters.DataAnuncio_anu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Medida_anu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Medida_anu, Parameters.Medida_anu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotal_anu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValTotal_anu, Parameters.ValTotal_anu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ArqGerado_anu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ArqGerado_anu, Parameters.ArqGerado_anu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a condition through the tear-off and caches it. Later reads
        ''' return that same object, so setting a value or operand on Where.Num_anu several times
        ''' edits one condition instead of adding more.
        ''' </summary>
        Public ReadOnly Property Num_anu() As WhereParameter
            Get
                If _Num_anu_W Is Nothing Then
                    _Num_anu_W = TearOff.Num_anu
                End If
                Return _Num_anu_W
            End Get
        End Property

        Public ReadOnly Property CodDvg_anu() As WhereParameter
            Get
                If _CodDvg_anu_W Is Nothing Then
                    _CodDvg_anu_W = TearOff.CodDvg_anu
                End If
                Return _CodDvg_anu_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_anu() As WhereParameter
            Get
                If _UsrCad_anu_W Is Nothing Then
                    _UsrCad_anu_W = TearOff.UsrCad_anu
                End If
                Return _UsrCad_anu_W
            End Get
        End Property

        Public ReadOnly Property DataCad_anu() As WhereParameter
            Get
                If _DataCad_anu_W Is Nothing Then
                    _DataCad_anu_W = TearOff.DataCad_anu
                End If
                Return _DataCad_anu_W
            End Get
        End Property

        Public ReadOnly Property DataAnuncio_anu() As WhereParameter
            Get
                If _DataAnuncio_anu_W Is Nothing Then
                    _DataAnuncio_anu_W = TearOff.DataAnuncio_anu
                End If
                Return _DataAnuncio_anu_W
            End Get
        End Property

        Public ReadOnly Property Medida_anu() As WhereParameter
            Get
                If _Medida_anu_W Is Nothing Then
                    _Medida_anu_W = TearOff.Medida_anu
                End If
                Return _Medida_anu_W
            End Get
        End Property

        Public ReadOnly Property ValTotal_anu() As WhereParameter
            Get
                If _ValTotal_anu_W Is Nothing Then
                    _ValTotal_anu_W = TearOff.ValTotal_anu
                End If
                Return _ValTotal_anu_W
            End Get
        End Property

        Public ReadOnly Property ArqGerado_anu() As WhereParameter
            Get
                If _ArqGerado_anu_W Is Nothing Then
                    _ArqGerado_anu_W = TearOff.ArqGerado_anu
                End If
                Return _ArqGerado_anu_W
            End Get
        End Property


        ''' <summary>
        ''' Nothing means the column has no registered condition yet. These caches stay valid only
        ''' while the Query still holds the matching parameters.
        ''' </summary>
        Private _Num_anu_W As WhereParameter = Nothing
        Private _CodDvg_anu_W As WhereParameter = Nothing
        Private _UsrCad_anu_W As WhereParameter = Nothing
        Private _DataCad_anu_W As WhereParameter = Nothing
        Private _DataAnuncio_anu_W As WhereParameter = Nothing
        Private _Medida_anu_W As WhereParameter = Nothing
        Private _ValTotal_anu_W As WhereParameter = Nothing
        Private _ArqGerado_anu_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the caches would leave old conditions in the
        ''' query, and flushing only the query would leave these properties returning parameters
        ''' that the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_anu_W = Nothing
            _CodDvg_anu_W = Nothing
            _UsrCad_anu_W = Nothing
            _DataCad_anu_W = Nothing
            _DataAnuncio_anu_W = Nothing
            _Medida_anu_W = Nothing
            _ValTotal_anu_W = Nothing
            _ArqGerado_anu_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every condition made by this clause and its tear-off.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access and bound to Me. Its conditions
    ''' therefore apply to this entity's own Query.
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
    ''' Mirrors WhereClause for aggregates. Parameters are built from ColumnNames and Parameters
    ''' with no operand, and they are registered through AddAggregateParameter without a source
    ''' name.
    ''' </summary>
    <ComVisible(False)>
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
        ''' Each read creates and registers a fresh AggregateParameter, so repeated reads add
        ''' repeated aggregates on the same column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_anu() As AggregateParameter
                Get
                    ' The aggregate is added to the entity's query before it is returned. A caller
                    ' that only reads this property still changes the query.
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Num_anu, Parameters.Num_anu)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property CodDvg_anu() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CodDvg_anu, Parameters.CodDvg_anu)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property UsrCad_anu() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_anu, Parameters.UsrCad_anu)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataCad_anu() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_anu, Parameters.DataCad_anu)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataAnuncio_anu() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataAnuncio_anu, Parameters.DataAnuncio_anu)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Medida_anu() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Medida_anu, Parameters.Medida_anu)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property ValTotal_anu() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ValTotal_anu, Parameters.ValTotal_anu)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property ArqGerado_anu() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ArqGerado_anu, Parameters.ArqGerado_anu)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached the same way as the where properties: the first read registers, and later reads
        ''' return the same aggregate until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_anu() As AggregateParameter
            Get
                If _Num_anu_W Is Nothing Then
                    _Num_anu_W = TearOff.Num_anu
                End If
                Return _Num_anu_W
            End Get
        End Property

        Public ReadOnly Property CodDvg_anu() As AggregateParameter
            Get
                If _CodDvg_anu_W Is Nothing Then
                    _CodDvg_anu_W = TearOff.CodDvg_anu
                End If
                Return _CodDvg_anu_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_anu() As AggregateParameter
            Get
                If _UsrCad_anu_W Is Nothing Then
                    _UsrCad_anu_W = TearOff.UsrCad_anu
                End If
                Return _UsrCad_anu_W
            End Get
        End Property

        Public ReadOnly Property DataCad_anu() As AggregateParameter
            Get
                If _DataCad_anu_W Is Nothing Then
                    _DataCad_anu_W = TearOff.DataCad_anu
                End If
                Return _DataCad_anu_W
            End Get
        End Property

        Public ReadOnly Property DataAnuncio_anu() As AggregateParameter
            Get
                If _DataAnuncio_anu_W Is Nothing Then
                    _DataAnuncio_anu_W = TearOff.DataAnuncio_anu
                End If
                Return _DataAnuncio_anu_W
            End Get
        End Property

        Public ReadOnly Property Medida_anu() As AggregateParameter
            Get
                If _Medida_anu_W Is Nothing Then
                    _Medida_anu_W = TearOff.Medida_anu
                End If
                Return _Medida_anu_W
            End Get
        End Property

        Public ReadOnly Property ValTotal_anu() As AggregateParameter
            Get
                If _ValTotal_anu_W Is Nothing Then
                    _ValTotal_anu_W = TearOff.ValTotal_anu
                End If
                Return _ValTotal_anu_W
            End Get
        End Property

        Public ReadOnly Property ArqGerado_anu() As AggregateParameter
            Get
                If _ArqGerado_anu_W Is Nothing Then
                    _ArqGerado_anu_W = TearOff.ArqGerado_anu
                End If
                Return _ArqGerado_anu_W
            End Get
        End Property


        ''' <summary>
        ''' A field holding Nothing means that column has no aggregate registered through the cached
        ''' properties.
        ''' </summary>
        Private _Num_anu_W As AggregateParameter = Nothing
        Private _CodDvg_anu_W As AggregateParameter = Nothing
        Private _UsrCad_anu_W As AggregateParameter = Nothing
        Private _DataCad_anu_W As AggregateParameter = Nothing
        Private _DataAnuncio_anu_W As AggregateParameter = Nothing
        Private _Medida_anu_W As AggregateParameter = Nothing
        Private _ValTotal_anu_W As AggregateParameter = Nothing
        Private _ArqGerado_anu_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the aggregate list in the query together, so the cached
        ''' properties never point at aggregates that have been flushed.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_anu_W = Nothing
            _CodDvg_anu_W = Nothing
            _UsrCad_anu_W = Nothing
            _DataCad_anu_W = Nothing
            _DataAnuncio_anu_W = Nothing
            _Medida_anu_W = Nothing
            _ValTotal_anu_W = Nothing
            _ArqGerado_anu_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


    ''' <summary>
    ''' Created on first access with Me as its entity, so every aggregate it registers lands on this
    ''' entity's Query.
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
    ''' Builds a parameterized INSERT for every column except the identity key. Num_anu comes back
    ''' as an output parameter filled from SCOPE_IDENTITY() in the same batch.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim strNomeCollumns As StringBuilder = New StringBuilder
        Dim strValorParam As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Create the parameters
        CreateParameters(cmd)

        ' Column names come from the parameter names with "@" removed, so "@CodDvg_anu" becomes
        ' "[CodDvg_anu],". Each included column adds one "?," placeholder, keeping the two lists
        ' the same length.
        For Each p As Parameter In cmd.Parameters
            If p.Name <> Parameters.Num_anu.Name Then
                strNomeCollumns.Append("[")
                strNomeCollumns.Append(p.Name.Replace("@", ""))
                strNomeCollumns.Append("],")
                strValorParam.Append("?,")
            End If
        Next

        Dim param As Parameter = New Parameter

        ' The key is looked up by its name "@Num_anu". Marking it as output lets the trailing
        ' SELECT write the new identity value into it.
        cmd.Parameters(Parameters.Num_anu.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from each list. The seven non-key
        ' columns give seven "?" in VALUES, and the eighth "?", after SCOPE_IDENTITY(), binds by
        ' position to Num_anu. This works only because CreateParameters appends Num_anu last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
             " SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strNomeCollumns.ToString(0, strNomeCollumns.Length - 1), strValorParam.ToString(0, strValorParam.Length - 1), "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameters as the insert, including the key. The base GetSQLUpdate turns the
    ''' parameter collection into the UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText


        ' Create the parameters
        CreateParameters(cmd)

        ' Create the SQL
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' A delete needs only the key. The text is the parameter declarations followed by a DELETE
    ''' filtered by the base class's primary-key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim strSQL As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText


        cmd.Parameters.Append(Parameters.Num_anu)
        ' The declarations are written first so that the names used in the WHERE text are already
        ' declared when the statement runs.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends every column parameter with Num_anu last. Positional "?" binding in the insert
    ''' command depends on this order, so new columns must go before Num_anu.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.CodDvg_anu)
        cmd.Parameters.Append(Parameters.UsrCad_anu)
        cmd.Parameters.Append(Parameters.DataCad_anu)
        cmd.Parameters.Append(Parameters.DataAnuncio_anu)
        cmd.Parameters.Append(Parameters.Medida_anu)
        cmd.Parameters.Append(Parameters.ValTotal_anu)
        cmd.Parameters.Append(Parameters.ArqGerado_anu)
        cmd.Parameters.Append(Parameters.Num_anu)

    End Sub

    ''' <summary>
    ''' The base class reads this override to learn the primary key. Here the key is the single
    ''' column Num_anu.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Num_anu"}

    End Function

    ''' <summary>
    ''' Names the identity column. It is the same column the insert command skips in its column list
    ''' and reads back through SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String

        Return "Num_anu"

    End Function

    ''' <summary>
    ''' Positions the cursor by stepping from the first row. An Index of 0 or below lands on the
    ''' first row. An Index of 3 rewinds and calls MoveNext three times, reaching the fourth
    ''' row. Any Index at or past RowCount takes RowCount - 1 steps, ending on the last row.
    ''' The cost grows with Index.
    ''' </summary>
    Public Sub Item(Index As Int32)

        ' With RowCount 0, any Index of 0 or more lands here. Rewind runs and the loop from 0 to
        ' -2 does no steps.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Int32 = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Int32 = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Created on first access and handed to Query.SetJoins only then. The query and this property
    ''' always share the same JoinsProxy instance.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Represents a JoinClause object that is specific to this table.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

    #Region "Inner Class JoinClause"
        ''' <summary>
        ''' Wraps one JoinParameter. Apart from the cached condition fields, all join state
        ''' (conditions and result columns) lives in that parameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' One tear-off per JoinClause wrapper, bound to the same JoinParameter.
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
        ''' Forwards to the JoinParameter, which keeps the list of columns taken from the joined
        ''' table into the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions in the JoinParameter and also resets the caches. Without that, the
        ''' cached properties would return conditions that were removed from the parameter.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_anu_J = Nothing
            Me._CodDvg_anu_J = Nothing
            Me._UsrCad_anu_J = Nothing
            Me._DataCad_anu_J = Nothing
            Me._DataAnuncio_anu_J = Nothing
            Me._Medida_anu_J = Nothing
            Me._ValTotal_anu_J = Nothing
            Me._ArqGerado_anu_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition keyed by column text. A later call with the same column
        ''' gets the stored condition back instead of adding a duplicate.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim selectedcolumn As String

            ' With a source clause the key is qualified by that clause's alias. For alias "a" and
            ' "@Num_anu" it becomes "[a].[Num_anu]". Without one it is the bare name "Num_anu".
            If (Not (FromJoinClause) Is Nothing) Then
                selectedcolumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            Else
                selectedcolumn = ColumnParameter.Name.Replace("@", "")
            End If

            Dim jc As JoinCondition
            ' An existing condition is returned unchanged, so the Operand argument only takes
            ' effect when the key is new.
            If (Me._joinparameter.JoinConditions.ContainsKey(selectedcolumn)) Then
                jc = Me._joinparameter.JoinConditions(selectedcolumn)
            Else
                ' New conditions created here use the given operand.
                jc = New JoinCondition(selectedcolumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function

        ''' <summary>
        ''' Caches the condition from the tear-off on the first read. The tear-off itself finds
        ''' existing conditions by name, so even a fresh wrapper gets the stored one.
        ''' </summary>
        Public ReadOnly Property Num_anu() As JoinCondition
            Get
                If _Num_anu_J Is Nothing Then
                    _Num_anu_J = TearOff.Num_anu
                End If
                Return _Num_anu_J
            End Get
        End Property

        Public ReadOnly Property CodDvg_anu() As JoinCondition
            Get
                If _CodDvg_anu_J Is Nothing Then
                    _CodDvg_anu_J = TearOff.CodDvg_anu
                End If
                Return _CodDvg_anu_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_anu() As JoinCondition
            Get
                If _UsrCad_anu_J Is Nothing Then
                    _UsrCad_anu_J = TearOff.UsrCad_anu
                End If
                Return _UsrCad_anu_J
            End Get
        End Property

        Public ReadOnly Property DataCad_anu() As JoinCondition
            Get
                If _DataCad_anu_J Is Nothing Then
                    _DataCad_anu_J = TearOff.DataCad_anu
                End If
                Return _DataCad_anu_J
            End Get
        End Property

        Public ReadOnly Property DataAnuncio_anu() As JoinCondition
            Get
                If _DataAnuncio_anu_J Is Nothing Then
                    _DataAnuncio_anu_J = TearOff.DataAnuncio_anu
                End If
                Return _DataAnuncio_anu_J
            End Get
        End Property

        Public ReadOnly Property Medida_anu() As JoinCondition
            Get
                If _Medida_anu_J Is Nothing Then
                    _Medida_anu_J = TearOff.Medida_anu
                End If
                Return _Medida_anu_J
            End Get
        End Property

        Public ReadOnly Property ValTotal_anu() As JoinCondition
            Get
                If _ValTotal_anu_J Is Nothing Then
                    _ValTotal_anu_J = TearOff.ValTotal_anu
                End If
                Return _ValTotal_anu_J
            End Get
        End Property

        Public ReadOnly Property ArqGerado_anu() As JoinCondition
            Get
                If _ArqGerado_anu_J Is Nothing Then
                    _ArqGerado_anu_J = TearOff.ArqGerado_anu
                End If
                Return _ArqGerado_anu_J
            End Get
        End Property


        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property first looks up its bare column
        ''' name in JoinConditions and creates a condition only when it is missing. These conditions
        ''' carry "Anuncio" as their last argument.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_anu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' "Num_anu" is the same key that AddJoinCondition builds when FromJoinClause
                    ' is Nothing and Parameters.Num_anu is passed. Both paths therefore share one
                    ' condition.
                    If (Me._clause.JoinConditions.ContainsKey("Num_anu")) Then
                        where = Me._clause.JoinConditions("Num_anu")
                    Else
                        where = New JoinCondition("Num_anu", Parameters.Num_anu, "", WhereParameter.Operand.Equal, False, Nothing, "Anuncio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDvg_anu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("CodDvg_anu")) Then
                        where = Me._clause.JoinConditions("CodDvg_anu")
                    Else
                        where = New JoinCondition("CodDvg_anu", Parameters.CodDvg_anu, "", WhereParameter.Operand.Equal, False, Nothing, "Anuncio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_anu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("UsrCad_anu")) Then
                        where = Me._clause.JoinConditions("UsrCad_anu")
                    Else
                        where = New JoinCondition("UsrCad_anu", Parameters.UsrCad_anu, "", WhereParameter.Operand.Equal, False, Nothing, "Anuncio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_anu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("DataCad_anu")) Then
                        where = Me._clause.JoinConditions("DataCad_anu")
                    Else
                        where = New JoinCondition("DataCad_anu", Parameters.DataCad_anu, "", WhereParameter.Operand.Equal, False, Nothing, "Anuncio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAnuncio_anu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("DataAnuncio_anu")) Then
                        where = Me._clause.JoinConditions("DataAnuncio_anu")
                    Else
                        where = New JoinCondition("DataAnuncio_anu", Parameters.DataAnuncio_anu, "", WhereParameter.Operand.Equal, False, Nothing, "Anuncio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Medida_anu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("Medida_anu")) Then
                        where = Me._clause.JoinConditions("Medida_anu")
                    Else
                        where = New JoinCondition("Medida_anu", Parameters.Medida_anu, "", WhereParameter.Operand.Equal, False, Nothing, "Anuncio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotal_anu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("ValTotal_anu")) Then
                        where = Me._clause.JoinConditions("ValTotal_anu")
                    Else
                        where = New JoinCondition("ValTotal_anu", Parameters.ValTotal_anu, "", WhereParameter.Operand.Equal, False, Nothing, "Anuncio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ArqGerado_anu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("ArqGerado_anu")) Then
                        where = Me._clause.JoinConditions("ArqGerado_anu")
                    Else
                        where = New JoinCondition("ArqGerado_anu", Parameters.ArqGerado_anu, "", WhereParameter.Operand.Equal, False, Nothing, "Anuncio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Per-wrapper caches of the conditions returned by the tear-off. ClearJoinConditions
        ''' resets all eight together.
        ''' </summary>
        Private _Num_anu_J As JoinCondition = Nothing
        Private _CodDvg_anu_J As JoinCondition = Nothing
        Private _UsrCad_anu_J As JoinCondition = Nothing
        Private _DataCad_anu_J As JoinCondition = Nothing
        Private _DataAnuncio_anu_J As JoinCondition = Nothing
        Private _Medida_anu_J As JoinCondition = Nothing
        Private _ValTotal_anu_J As JoinCondition = Nothing
        Private _ArqGerado_anu_J As JoinCondition = Nothing
        ''' <summary>
        ''' The join this wrapper edits. It comes from JoinsProxy, so changes made through the
        ''' wrapper reach the list the query holds.
        ''' </summary>
        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter
    #End Region
    End Class

    ''' <summary>
    ''' The join list registered with the query. Its indexer wraps stored joins in the
    ''' table-specific JoinClause type.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
            MyBase.New()

        End Sub

        ''' <summary>
        ''' Returns Nothing for an unknown alias. Each call builds a new JoinClause wrapper, so
        ''' wrapper caches do not last between calls, but conditions stored in the JoinParameter do.
        ''' </summary>
        Public Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameters of each column. Every property calls CriaADODBAParameter on
    ''' each access instead of storing a parameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_anu As Parameter
            Get
                ' Names carry the "@" prefix. The insert and join code strip it with Replace("@",
                ' "") to get the column name, so "@Num_anu" yields "Num_anu".
                Return UAUADODBUtil.CriaADODBAParameter("@Num_anu", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodDvg_anu As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDvg_anu", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_anu As Parameter
            Get
                ' Unlike the other columns, UsrCad_anu passes a size of 8 instead of 0.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_anu", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_anu As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_anu", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAnuncio_anu As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAnuncio_anu", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Medida_anu As Parameter
            Get
                ' Medida_anu and ValTotal_anu use the overload that takes an ADO DataTypeEnum plus
                ' two numbers, 18 and 6S, rather than an SqlDbType and one size.
                Return UAUADODBUtil.CriaADODBAParameter("@Medida_anu", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotal_anu As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotal_anu", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property ArqGerado_anu As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ArqGerado_anu", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Column names as constants. They must equal the parameter names without "@", because the
    ''' insert command derives its column list from those names.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_anu As String = "Num_anu"
        Public Const CodDvg_anu As String = "CodDvg_anu"
        Public Const UsrCad_anu As String = "UsrCad_anu"
        Public Const DataCad_anu As String = "DataCad_anu"
        Public Const DataAnuncio_anu As String = "DataAnuncio_anu"
        Public Const Medida_anu As String = "Medida_anu"
        Public Const ValTotal_anu As String = "ValTotal_anu"
        Public Const ArqGerado_anu As String = "ArqGerado_anu"

    End Class
#End Region

#Region "AnuncioColumnNames Class"
    ''' <summary>
    ''' Represents Columns from table Anuncio
    ''' </summary>
    <ComClass()>
    Public Class AnuncioColumnNames

        ''' <summary>
        ''' Each property returns the matching ColumnNames constant, so COM clients see exactly the
        ''' names the .NET side uses.
        ''' </summary>
        Public ReadOnly Property Num_anu As String
            Get
                Return ColumnNames.Num_anu
            End Get
        End Property
        Public ReadOnly Property CodDvg_anu As String
            Get
                Return ColumnNames.CodDvg_anu
            End Get
        End Property
        Public ReadOnly Property UsrCad_anu As String
            Get
                Return ColumnNames.UsrCad_anu
            End Get
        End Property
        Public ReadOnly Property DataCad_anu As String
            Get
                Return ColumnNames.DataCad_anu
            End Get
        End Property
        Public ReadOnly Property DataAnuncio_anu As String
            Get
                Return ColumnNames.DataAnuncio_anu
            End Get
        End Property
        Public ReadOnly Property Medida_anu As String
            Get
                Return ColumnNames.Medida_anu
            End Get
        End Property
        Public ReadOnly Property ValTotal_anu As String
            Get
                Return ColumnNames.ValTotal_anu
            End Get
        End Property
        Public ReadOnly Property ArqGerado_anu As String
            Get
                Return ColumnNames.ArqGerado_anu
            End Get
        End Property

    End Class
#End Region

#Region "Fields Class"
    ''' <summary>
    ''' One Field slot per column. The typed properties pass a slot to GetField together with the
    ''' column name.
    ''' </summary>
    Private Class MyFields

        Public Property Num_anu As Field
        Public Property CodDvg_anu As Field
        Public Property UsrCad_anu As Field
        Public Property DataCad_anu As Field
        Public Property DataAnuncio_anu As Field
        Public Property Medida_anu As Field
        Public Property ValTotal_anu As Field
        Public Property ArqGerado_anu As Field

    End Class

    ''' <summary>
    ''' Holds the Field slots for this entity instance. Every typed property reads and writes
    ''' through it.
    ''' </summary>
    Private fields As MyFields = New MyFields
#End Region

    ''' <summary>
    ''' Adds nothing to the base behaviour. It exists so the overload taking an AnuncioInfo can sit
    ''' beside it.
    ''' </summary>
    Public Overrides Sub AddNew()

        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row of QuerySource and returns the base LoadFromSql result.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)

    End Function

    ''' <summary>
    ''' Loads the single row whose key equals Num_anu, using a declared parameter instead of
    ''' inlining the value in the SQL.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_anu As Integer) As Boolean

        Dim paramList As ListDictionary = New ListDictionary
        Dim wherePK As String = ""

        ' The list maps the Num_anu parameter to its value. The same list produces the
        ' declarations and is passed on to LoadFromSql.
        paramList.Add(_Anuncio.Parameters.Num_anu, Num_anu)

        Dim sqlDeclarationParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' wherePK is still "" at this point, so this appends only "SELECT * FROM [Anuncio] WHERE
        ' ". The key predicate is assigned on the next line and joined on through "& wherePK" in
        ' the return statement.
        sqlDeclarationParameters += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePK
        wherePK = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlDeclarationParameters & wherePK, paramList)

    End Function

    ''' <summary>
    ''' The Static local is kept per instance, so each entity creates its AnuncioColumnNames once on
    ''' first call and returns it afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As _Anuncio.AnuncioColumnNames
        Static _AnuncioColumnNamesCOM As _Anuncio.AnuncioColumnNames
        If (_AnuncioColumnNamesCOM Is Nothing) Then _AnuncioColumnNamesCOM = New _Anuncio.AnuncioColumnNames()
        Return _AnuncioColumnNamesCOM
    End Function


#Region "Where Clause"

#Region "ColumnNames Enum"
#End Region

#End Region

#Region "Properties Class"
    ''' <summary>
    ''' Maps to PK table Anuncio.Num_anu
    ''' </summary>
    Public Overridable Property Num_anu() As Integer
        Get
            ' Every typed property follows this pattern. It passes the column's Field slot and its
            ' name to GetField, then converts through the base Get/Set helper matching the column
            ' type.
            Return GetInteger(GetField(fields.Num_anu, "Num_anu"))

        End Get
        Set
            Me.SetInteger(GetField(fields.Num_anu, "Num_anu"), value)

        End Set
    End Property

    ''' <summary>
    ''' Maps to table Anuncio.CodDvg_anu
    ''' </summary>
    Public Overridable Property CodDvg_anu() As Short
        Get
            Return GetShort(GetField(fields.CodDvg_anu, "CodDvg_anu"))

        End Get
        Set
            Me.SetShort(GetField(fields.CodDvg_anu, "CodDvg_anu"), value)

        End Set
    End Property

    ''' <summary>
    ''' Maps to table Anuncio.UsrCad_anu
    ''' </summary>
    Public Overridable Property UsrCad_anu() As String
        Get
            Return GetString(GetField(fields.UsrCad_anu, "UsrCad_anu"))

        End Get
        Set
            Me.SetString(GetField(fields.UsrCad_anu, "UsrCad_anu"), value)

        End Set
    End Property

    ''' <summary>
    ''' Maps to table Anuncio.DataCad_anu
    ''' </summary>
    Public Overridable Property DataCad_anu() As Date
        Get
            Return GetDateTime(GetField(fields.DataCad_anu, "DataCad_anu"))

        End Get
        Set
            Me.SetDateTime(GetField(fields.DataCad_anu, "DataCad_anu"), value)

        End Set
    End Property

    ''' <summary>
    ''' Maps to table Anuncio.DataAnuncio_anu
    ''' </summary>
    Public Overridable Property DataAnuncio_anu() As Date
        Get
            Return GetDateTime(GetField(fields.DataAnuncio_anu, "DataAnuncio_anu"))

        End Get
        Set
            Me.SetDateTime(GetField(fields.DataAnuncio_anu, "DataAnuncio_anu"), value)

        End Set
    End Property

    ''' <summary>
    ''' Maps to table Anuncio.Medida_anu
    ''' </summary>
    Public Overridable Property Medida_anu() As Double
        Get
            Return GetDouble(GetField(fields.Medida_anu, "Medida_anu"))

        End Get
        Set
            Me.SetDouble(GetField(fields.Medida_anu, "Medida_anu"), value)

        End Set
    End Property

    ''' <summary>
    ''' Maps to table Anuncio.ValTotal_anu
    ''' </summary>
    Public Overridable Property ValTotal_anu() As Double
        Get
            Return GetDouble(GetField(fields.ValTotal_anu, "ValTotal_anu"))

        End Get
        Set
            Me.SetDouble(GetField(fields.ValTotal_anu, "ValTotal_anu"), value)

        End Set
    End Property

    ''' <summary>
    ''' Maps to table Anuncio.ArqGerado_anu
    ''' </summary>
    Public Overridable Property ArqGerado_anu() As Byte
        Get
            Return GetByte(GetField(fields.ArqGerado_anu, "ArqGerado_anu"))

        End Get
        Set
            Me.SetByte(GetField(fields.ArqGerado_anu, "ArqGerado_anu"), value)

        End Set
    End Property


#Region "String Properties"


    Public Overridable Property s_Num_anu() As String
        Get
            ' A null column reads as String.Empty instead of raising an error from the typed
            ' getter. An empty string therefore always means null in these properties.
            If Me.IsColumnNull(ColumnNames.Num_anu) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Num_anu, "Num_anu"))
            End If

        End Get
        Set
            ' Empty input stores null. Any other text is converted and written through the typed
            ' property, so s_Num_anu = "42" sets Num_anu from the result of
            ' SetIntegerAsString("42").
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_anu)
            Else
                Me.Num_anu = SetIntegerAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_CodDvg_anu() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodDvg_anu) Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.CodDvg_anu, "CodDvg_anu"))
            End If

        End Get
        Set
            ' Same null mapping as s_Num_anu: empty text clears the column, and other text passes
            ' through SetShortAsString into CodDvg_anu.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodDvg_anu)
            Else
                Me.CodDvg_anu = SetShortAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_UsrCad_anu() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_anu) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrCad_anu, "UsrCad_anu"))
            End If

        End Get
        Set
            ' For this string column an empty value cannot be stored as an empty string through
            ' s_UsrCad_anu. It always becomes null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_anu)
            Else
                Me.UsrCad_anu = SetStringAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_DataCad_anu() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_anu) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataCad_anu, "DataCad_anu"))
            End If

        End Get
        Set
            ' Date text follows the same rule. "" nulls the column, and other text is turned into
            ' a Date by SetDateTimeAsString before assignment.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_anu)
            Else
                Me.DataCad_anu = SetDateTimeAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_DataAnuncio_anu() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAnuncio_anu) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataAnuncio_anu, "DataAnuncio_anu"))
            End If

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAnuncio_anu)
            Else
                Me.DataAnuncio_anu = SetDateTimeAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_Medida_anu() As String
        Get
            If Me.IsColumnNull(ColumnNames.Medida_anu) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.Medida_anu, "Medida_anu"))
            End If

        End Get
        Set
            ' Numeric text for Medida_anu goes through SetDoubleAsString, and "" stores null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Medida_anu)
            Else
                Me.Medida_anu = SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ValTotal_anu() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValTotal_anu) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValTotal_anu, "ValTotal_anu"))
            End If

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValTotal_anu)
            Else
                Me.ValTotal_anu = SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ArqGerado_anu() As String
        Get
            If Me.IsColumnNull(ColumnNames.ArqGerado_anu) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.ArqGerado_anu, "ArqGerado_anu"))
            End If

        End Get
        Set
            ' ArqGerado_anu text goes through SetByteAsString, and "" stores null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ArqGerado_anu)
            Else
                Me.ArqGerado_anu = SetByteAsString(value)
            End If

        End Set
    End Property


#End Region

#End Region


#Region "Delete sem clausula WHERE"
    ''' <summary>
    ''' Single entry point for validation before AddNew, Insert and Alter. Any exception from the
    ''' null checks is rethrown as is.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAnuncioInfo As AnuncioInfo)
        Try
            Me.ValidaDadosNotNull(objAnuncioInfo)
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_anu As Integer)
    End Sub


    ''' <summary>
    ''' Collects the name of every required field that is missing and throws once. The caller learns
    ''' all missing fields together instead of one at a time.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAnuncioInfo As AnuncioInfo)

        Dim strErro As String = ""
        Try

            ' Only Nothing fails this check. An empty UsrCad_anu string passes.
            If objAnuncioInfo.UsrCad_anu Is Nothing Then
                strErro += "UsrCad_anu,"
            End If
            ' A date equal to the value CDate parses from this midnight literal counts as not
            ' filled in. Any other date passes.
            If objAnuncioInfo.DataCad_anu = CDate("#12:00:00 AM#") Then
                strErro += "DataCad_anu,"
            End If
            If objAnuncioInfo.DataAnuncio_anu = CDate("#12:00:00 AM#") Then
                strErro += "DataAnuncio_anu,"
            End If

            ' With UsrCad_anu Nothing and DataAnuncio_anu at that midnight value, strErro is
            ' "UsrCad_anu,DataAnuncio_anu," with its trailing comma, and it is passed as the
            ' second argument.
            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If

        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an invalid info never changes the current row. It then writes the info's
    ''' fields into either a matching loaded row or a new one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAnuncioInfo As AnuncioInfo)
        Try

            'valida os dados antes de armazenar no banco de dados
            Me.ValidaDados(objAnuncioInfo)

            ' With rows loaded, FindByPrimaryKey positions on the info's key. A match is
            ' overwritten in place, and EOF (no match) adds a new row. With no rows loaded, a new
            ' row is always added.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objAnuncioInfo)
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_anu is not assigned here. A matched row keeps its key, and a new row's key is
            ' not set by this method.
            Me.CodDvg_anu = objAnuncioInfo.CodDvg_anu
            Me.UsrCad_anu = objAnuncioInfo.UsrCad_anu
            Me.DataCad_anu = objAnuncioInfo.DataCad_anu
            Me.DataAnuncio_anu = objAnuncioInfo.DataAnuncio_anu
            Me.Medida_anu = objAnuncioInfo.Medida_anu
            Me.ValTotal_anu = objAnuncioInfo.ValTotal_anu
            Me.ArqGerado_anu = objAnuncioInfo.ArqGerado_anu

        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns whatever Num_anu the info holds after MyBase.Insert runs. The insert command
    ''' declares Num_anu as an output filled from SCOPE_IDENTITY().
    ''' </summary>
    Public Function [Insert](ByVal objAnuncioInfo As AnuncioInfo) As Integer
        Try

            'valida os dados antes de inserir no banco de dados
            Me.ValidaDados(objAnuncioInfo)

            MyBase.[Insert](objAnuncioInfo)
            Return objAnuncioInfo.Num_anu

        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same required-field checks as Insert before the base class updates the row.
    ''' </summary>
    Public Sub Alter(ByVal objAnuncioInfo As AnuncioInfo)
        Try
            'valida os dados antes de atualizar no banco de dados
            Me.ValidaDados(objAnuncioInfo)

            MyBase.Alter(objAnuncioInfo)

        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info carrying only the key, which is all the delete command uses, and passes it to
    ''' the info overload.
    ''' </summary>
    Public Sub Delete(ByVal Num_anu As Integer)
        Try
            Me.ValidaDELETE(Num_anu)
            Dim objAnuncioInfo As New AnuncioInfo
            objAnuncioInfo.Num_anu = Num_anu
            Me.Delete(objAnuncioInfo)

        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database and then also from the recordset in memory. A loaded list
    ''' then no longer shows the removed row.
    ''' </summary>
    Public Sub Delete(ByVal objAnuncioInfo As AnuncioInfo)
        Dim objHistoricaoAnuncio As New Anuncio
        Try
            'Valida os dados antes de remover no banco de dados
            Me.ValidaDELETE(objAnuncioInfo.Num_anu)

            MyBase.Delete(objAnuncioInfo)

            ' Only runs when rows are loaded. Position and filter are saved first because
            ' FindByPrimaryKey moves the cursor.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                Dim objNewAnuncioInfo As New AnuncioInfo
                objNewAnuncioInfo.Num_anu = objAnuncioInfo.Num_anu
                Me.FindByPrimaryKey(objNewAnuncioInfo)
                If Me.DefaultView.EOF = False Then
                    ' Removes just the current row from the view and accepts that change, so the
                    ' recordset does not keep it as a pending deletion.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restores the saved position and filter whether or not the row was found.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <remarks>Carrega em memória os dados do registros da Tabela ou View corrente</remarks>
    Public Function GetInfoData() As AnuncioInfo
        ' Copies the current row field by field through the typed properties into a new
        ' AnuncioInfo.
        Dim objAnuncioInfo As New AnuncioInfo

        ' An info with default values comes back when BOF or EOF is set, which in ADO means
        ' there is no current row.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            objAnuncioInfo.Num_anu = Me.Num_anu
            objAnuncioInfo.CodDvg_anu = Me.CodDvg_anu
            objAnuncioInfo.UsrCad_anu = Me.UsrCad_anu
            objAnuncioInfo.DataCad_anu = Me.DataCad_anu
            objAnuncioInfo.DataAnuncio_anu = Me.DataAnuncio_anu
            objAnuncioInfo.Medida_anu = Me.Medida_anu
            objAnuncioInfo.ValTotal_anu = Me.ValTotal_anu
            objAnuncioInfo.ArqGerado_anu = Me.ArqGerado_anu
        End If
        Return objAnuncioInfo
    End Function
#End Region
End Class
