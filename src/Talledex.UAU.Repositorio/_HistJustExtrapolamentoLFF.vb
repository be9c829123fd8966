' Maps the HistJustExtrapolamentoLFF table onto an SqlClientEntity. Typed and string column
' properties read and write the current row of the loaded rowset. Nested clause classes let
' callers build filters, aggregates and joins, which are registered on the entity's Query object.
' The shared Parameters factory and the ColumnNames constants tie these pieces together, because
' the insert, update and delete commands are built from the same parameter names with the "@"
' removed. The constructor sets QuerySource, which every SQL string here and every where parameter
' uses as the table name. Each operation validates an info object, hands it to the base class for
' the database work and then keeps the in-memory rowset in step.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract base for the table entity. Beyond the base class, its state is the lazily built clause
''' objects, the join proxy, the COM column-name object and the per-column field slots. Each of
''' these is created on first use and kept for the life of the entity.
''' </summary>
Public MustInherit Class _HistJustExtrapolamentoLFF
    Inherits SqlClientEntity


#Region " Where Clause "
    ''' <summary>
    ''' Holds one cached WhereParameter per column for this entity. The first read of a column
    ''' property creates the parameter through TearOff, which also registers it on the entity's
    ''' Query. Later reads return that same object and add no duplicate condition. Use TearOff
    ''' directly when a second, separate condition on the same column is needed.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so that the parameters built here can reach entity.Query and
        ''' entity.QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once per clause and given a back reference to this clause, so every tear-off
        ''' parameter reaches the same entity.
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
        ''' Builds and registers a fresh WhereParameter on every property read, with no caching.
        ''' Each parameter pairs the column name constant with a new ADO Parameter from the
        ''' Parameters factory and starts with the Equal operand. It is added to the query under
        ''' QuerySource as soon as it is created, so merely reading a property adds a condition to
        ''' the query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Reading this property twice adds two separate conditions on Num_histEx to the query,
            ''' because nothing here checks for an existing one.
            ''' </summary>
            Public ReadOnly Property Num_histEx() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_histEx, Parameters.Num_histEx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumIcfo_histEx() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.NumIcfo_histEx, Parameters.NumIcfo_histEx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumJusAp_histEx() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.NumJusAp_histEx, Parameters.NumJusAp_histEx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            ''' <summary>
            ''' The Qtde, Saldo and Porc columns pair their condition with a Parameters entry
            ''' created as adDouble, while the Num columns use Int ones.
            ''' </summary>
            Public ReadOnly Property QtdeValorOrcado_histEx() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.QtdeValorOrcado_histEx, Parameters.QtdeValorOrcado_histEx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property QtdeValorVinculado_histEx() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.QtdeValorVinculado_histEx, Parameters.QtdeValorVinculado_histEx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property QtdeValorExtrapolado_histEx() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.QtdeValorExtrapolado_histEx, Parameters.QtdeValorExtrapolado_histEx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Saldo_histEx() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Saldo_histEx, Parameters.Saldo_histEx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property PorcConsumida_histEx() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.PorcConsumida_histEx, Parameters.PorcConsumida_histEx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            ''' <summary>
            ''' TipoControle_histEx and Origem_histEx conditions carry TinyInt parameters, matching
            ''' the Byte properties of the entity.
            ''' </summary>
            Public ReadOnly Property TipoControle_histEx() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.TipoControle_histEx, Parameters.TipoControle_histEx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Origem_histEx() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Origem_histEx, Parameters.Origem_histEx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            ''' <summary>
            ''' Back reference used to reach the entity's Query; the constructor sets it and nothing
            ''' changes it afterwards.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Lazily caches the torn-off parameter. The first read registers the condition, and every
        ''' later read returns the same object until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_histEx() As WhereParameter
            Get
                If _Num_histEx_W Is Nothing Then
                    _Num_histEx_W = TearOff.Num_histEx
                End If
                Return _Num_histEx_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern: the first read adds one Equal condition on NumIcfo_histEx, and
        ''' repeated reads reuse it.
        ''' </summary>
        Public ReadOnly Property NumIcfo_histEx() As WhereParameter
            Get
                If _NumIcfo_histEx_W Is Nothing Then
                    _NumIcfo_histEx_W = TearOff.NumIcfo_histEx
                End If
                Return _NumIcfo_histEx_W
            End Get
        End Property

        Public ReadOnly Property NumJusAp_histEx() As WhereParameter
            Get
                If _NumJusAp_histEx_W Is Nothing Then
                    _NumJusAp_histEx_W = TearOff.NumJusAp_histEx
                End If
                Return _NumJusAp_histEx_W
            End Get
        End Property

        Public ReadOnly Property QtdeValorOrcado_histEx() As WhereParameter
            Get
                If _QtdeValorOrcado_histEx_W Is Nothing Then
                    _QtdeValorOrcado_histEx_W = TearOff.QtdeValorOrcado_histEx
                End If
                Return _QtdeValorOrcado_histEx_W
            End Get
        End Property

        Public ReadOnly Property QtdeValorVinculado_histEx() As WhereParameter
            Get
                If _QtdeValorVinculado_histEx_W Is Nothing Then
                    _QtdeValorVinculado_histEx_W = TearOff.QtdeValorVinculado_histEx
                End If
                Return _QtdeValorVinculado_histEx_W
            End Get
        End Property

        Public ReadOnly Property QtdeValorExtrapolado_histEx() As WhereParameter
            Get
                If _QtdeValorExtrapolado_histEx_W Is Nothing Then
                    _QtdeValorExtrapolado_histEx_W = TearOff.QtdeValorExtrapolado_histEx
                End If
                Return _QtdeValorExtrapolado_histEx_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for Saldo_histEx; the returned parameter is the one already in the
        ''' query, so setting its value changes that existing condition.
        ''' </summary>
        Public ReadOnly Property Saldo_histEx() As WhereParameter
            Get
                If _Saldo_histEx_W Is Nothing Then
                    _Saldo_histEx_W = TearOff.Saldo_histEx
                End If
                Return _Saldo_histEx_W
            End Get
        End Property

        Public ReadOnly Property PorcConsumida_histEx() As WhereParameter
            Get
                If _PorcConsumida_histEx_W Is Nothing Then
                    _PorcConsumida_histEx_W = TearOff.PorcConsumida_histEx
                End If
                Return _PorcConsumida_histEx_W
            End Get
        End Property

        Public ReadOnly Property TipoControle_histEx() As WhereParameter
            Get
                If _TipoControle_histEx_W Is Nothing Then
                    _TipoControle_histEx_W = TearOff.TipoControle_histEx
                End If
                Return _TipoControle_histEx_W
            End Get
        End Property

        Public ReadOnly Property Origem_histEx() As WhereParameter
            Get
                If _Origem_histEx_W Is Nothing Then
                    _Origem_histEx_W = TearOff.Origem_histEx
                End If
                Return _Origem_histEx_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots, one per column. Nothing means no condition has been registered through the
        ''' cached properties since the last reset.
        ''' </summary>
        Private _Num_histEx_W As WhereParameter = Nothing
        Private _NumIcfo_histEx_W As WhereParameter = Nothing
        Private _NumJusAp_histEx_W As WhereParameter = Nothing
        Private _QtdeValorOrcado_histEx_W As WhereParameter = Nothing
        Private _QtdeValorVinculado_histEx_W As WhereParameter = Nothing
        Private _QtdeValorExtrapolado_histEx_W As WhereParameter = Nothing
        Private _Saldo_histEx_W As WhereParameter = Nothing
        Private _PorcConsumida_histEx_W As WhereParameter = Nothing
        Private _TipoControle_histEx_W As WhereParameter = Nothing
        Private _Origem_histEx_W As WhereParameter = Nothing
        ''' <summary>
        ''' Clears both sides of the state together: the cached slots and the query's where list. If
        ''' only the slots were cleared, the next property read would register a second parameter
        ''' while the old one stayed in the query. If only the query were flushed, the properties
        ''' would keep handing out parameters that are no longer part of it. Conditions added
        ''' through TearOff are flushed too.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_histEx_W = Nothing
            _NumIcfo_histEx_W = Nothing
            _NumJusAp_histEx_W = Nothing
            _QtdeValorOrcado_histEx_W = Nothing
            _QtdeValorVinculado_histEx_W = Nothing
            _QtdeValorExtrapolado_histEx_W = Nothing
            _Saldo_histEx_W = Nothing
            _PorcConsumida_histEx_W = Nothing
            _TipoControle_histEx_W = Nothing
            _Origem_histEx_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Entity whose Query receives the parameters. The _tearOff field below is built on first
        ''' use of TearOff.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access, so its cache persists across queries
    ''' until WhereClauseReset is called.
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
    ''' Same caching scheme as WhereClause, but for AggregateParameter objects registered with
    ''' Query.AddAggregateParameter. Unlike where parameters, these are added without the
    ''' QuerySource argument.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per aggregate clause and bound to it, so every tear-off aggregate goes to
        ''' this entity's query.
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
        ''' Each read creates and registers a new AggregateParameter. There is no cache, so repeated
        ''' reads add repeated aggregates on the same column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' A second read adds another aggregate on Num_histEx next to the first.
            ''' </summary>
            Public ReadOnly Property Num_histEx() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_histEx, Parameters.Num_histEx)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumIcfo_histEx() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumIcfo_histEx, Parameters.NumIcfo_histEx)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumJusAp_histEx() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumJusAp_histEx, Parameters.NumJusAp_histEx)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property QtdeValorOrcado_histEx() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.QtdeValorOrcado_histEx, Parameters.QtdeValorOrcado_histEx)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property QtdeValorVinculado_histEx() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.QtdeValorVinculado_histEx, Parameters.QtdeValorVinculado_histEx)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property QtdeValorExtrapolado_histEx() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.QtdeValorExtrapolado_histEx, Parameters.QtdeValorExtrapolado_histEx)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Saldo_histEx() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Saldo_histEx, Parameters.Saldo_histEx)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property PorcConsumida_histEx() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PorcConsumida_histEx, Parameters.PorcConsumida_histEx)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property TipoControle_histEx() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TipoControle_histEx, Parameters.TipoControle_histEx)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Origem_histEx() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Origem_histEx, Parameters.Origem_histEx)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers through TearOff; later reads return the cached parameter until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_histEx() As AggregateParameter
            Get
                If _Num_histEx_W Is Nothing Then
                    _Num_histEx_W = TearOff.Num_histEx
                End If
                Return _Num_histEx_W
            End Get
        End Property

        Public ReadOnly Property NumIcfo_histEx() As AggregateParameter
            Get
                If _NumIcfo_histEx_W Is Nothing Then
                    _NumIcfo_histEx_W = TearOff.NumIcfo_histEx
                End If
                Return _NumIcfo_histEx_W
            End Get
        End Property

        Public ReadOnly Property NumJusAp_histEx() As AggregateParameter
            Get
                If _NumJusAp_histEx_W Is Nothing Then
                    _NumJusAp_histEx_W = TearOff.NumJusAp_histEx
                End If
                Return _NumJusAp_histEx_W
            End Get
        End Property

        Public ReadOnly Property QtdeValorOrcado_histEx() As AggregateParameter
            Get
                If _QtdeValorOrcado_histEx_W Is Nothing Then
                    _QtdeValorOrcado_histEx_W = TearOff.QtdeValorOrcado_histEx
                End If
                Return _QtdeValorOrcado_histEx_W
            End Get
        End Property

        Public ReadOnly Property QtdeValorVinculado_histEx() As AggregateParameter
            Get
                If _QtdeValorVinculado_histEx_W Is Nothing Then
                    _QtdeValorVinculado_histEx_W = TearOff.QtdeValorVinculado_histEx
                End If
                Return _QtdeValorVinculado_histEx_W
            End Get
        End Property

        Public ReadOnly Property QtdeValorExtrapolado_histEx() As AggregateParameter
            Get
                If _QtdeValorExtrapolado_histEx_W Is Nothing Then
                    _QtdeValorExtrapolado_histEx_W = TearOff.QtdeValorExtrapolado_histEx
                End If
                Return _QtdeValorExtrapolado_histEx_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like the others; all reads between resets share one aggregate on Saldo_histEx.
        ''' </summary>
        Public ReadOnly Property Saldo_histEx() As AggregateParameter
            Get
                If _Saldo_histEx_W Is Nothing Then
                    _Saldo_histEx_W = TearOff.Saldo_histEx
                End If
                Return _Saldo_histEx_W
            End Get
        End Property

        Public ReadOnly Property PorcConsumida_histEx() As AggregateParameter
            Get
                If _PorcConsumida_histEx_W Is Nothing Then
                    _PorcConsumida_histEx_W = TearOff.PorcConsumida_histEx
                End If
                Return _PorcConsumida_histEx_W
            End Get
        End Property

        Public ReadOnly Property TipoControle_histEx() As AggregateParameter
            Get
                If _TipoControle_histEx_W Is Nothing Then
                    _TipoControle_histEx_W = TearOff.TipoControle_histEx
                End If
                Return _TipoControle_histEx_W
            End Get
        End Property

        Public ReadOnly Property Origem_histEx() As AggregateParameter
            Get
                If _Origem_histEx_W Is Nothing Then
                    _Origem_histEx_W = TearOff.Origem_histEx
                End If
                Return _Origem_histEx_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots, each Nothing until the matching property is first read or after
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Num_histEx_W As AggregateParameter = Nothing
        Private _NumIcfo_histEx_W As AggregateParameter = Nothing
        Private _NumJusAp_histEx_W As AggregateParameter = Nothing
        Private _QtdeValorOrcado_histEx_W As AggregateParameter = Nothing
        Private _QtdeValorVinculado_histEx_W As AggregateParameter = Nothing
        Private _QtdeValorExtrapolado_histEx_W As AggregateParameter = Nothing
        Private _Saldo_histEx_W As AggregateParameter = Nothing
        Private _PorcConsumida_histEx_W As AggregateParameter = Nothing
        Private _TipoControle_histEx_W As AggregateParameter = Nothing
        Private _Origem_histEx_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Empties the cache slots and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset. Where parameters registered on the same query are left untouched.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_histEx_W = Nothing
            _NumIcfo_histEx_W = Nothing
            _NumJusAp_histEx_W = Nothing
            _QtdeValorOrcado_histEx_W = Nothing
            _QtdeValorVinculado_histEx_W = Nothing
            _QtdeValorExtrapolado_histEx_W = Nothing
            _Saldo_histEx_W = Nothing
            _PorcConsumida_histEx_W = Nothing
            _TipoControle_histEx_W = Nothing
            _Origem_histEx_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first access and kept, so cached aggregates survive until AggregateClauseReset.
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
    ''' Builds a text INSERT with ADO positional placeholders, followed by a SCOPE_IDENTITY select
    ''' into the last placeholder. Positional "?" markers bind in the order of cmd.Parameters, which
    ''' is why CreateParameters appends Num_histEx last. The nine value parameters fill the nine
    ''' VALUES markers, and the tenth, made an output parameter here, receives the new identity.
    ''' Column names are taken from the parameter names, so each name must be the column name with
    ''' an "@" prefix.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim sqlIntoFields As Text.StringBuilder = New Text.StringBuilder
        Dim sqlValues As Text.StringBuilder = New Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Skips the identity column so the database generates it. For example, "@Saldo_histEx"
        ' adds "[Saldo_histEx]," to the column list and "?," to the values list.
        For Each param As Parameter In cmd.Parameters
            If param.Name <> Parameters.Num_histEx.Name Then
                ' Square brackets quote the column name, as the table name is quoted in the
                ' statement below.
                sqlIntoFields.Append("[")
                sqlIntoFields.Append(param.Name.Replace("@", ""))
                sqlIntoFields.Append("],")
                sqlValues.Append("?,")
            End If
        Next
        ' The identity parameter is fetched from the collection by name, so the direction change
        ' applies to the very object bound to the final "?".
        Dim identityParm As Parameter = New ParameterClass
        identityParm = CType(cmd.Parameters(Parameters.Num_histEx.Name), Parameter)
        identityParm.Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma of each list. With the nine columns the
        ' text reads INSERT INTO [HistJustExtrapolamentoLFF]
        ' ([NumIcfo_histEx],...,[Origem_histEx]) VALUES (?,?,?,?,?,?,?,?,?) SELECT ? =
        ' SCOPE_IDENTITY(). SCOPE_IDENTITY returns the identity generated in the current scope, so
        ' identities created by triggers on other tables are not picked up.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sqlIntoFields.ToString(0, sqlIntoFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?"})
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert, with Num_histEx last, and leaves the
    ''' statement text to the base GetSQLUpdate, which receives that collection. Any change to the
    ''' order in CreateParameters also changes what GetSQLUpdate sees.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The delete command carries only the key parameter. Its text starts with whatever
    ''' UAUADODBUtil.CriaDeclaracaoParametros returns for that command. The DELETE statement is
    ''' appended after it in the same command text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sqlWhere As Text.StringBuilder = New Text.StringBuilder
        Dim cmd As Command
        cmd = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_histEx)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The condition comes from GetWherePrimaryKey in the base class, which is told by
        ' GetPrimaryKeyFields that Num_histEx alone is the key.
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends a fresh parameter for every column: the nine data columns, then Num_histEx. The
    ''' order matters, because the insert text binds "?" markers by position and relies on
    ''' Num_histEx being the last one.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.NumIcfo_histEx)
        cmd.Parameters.Append(Parameters.NumJusAp_histEx)
        cmd.Parameters.Append(Parameters.QtdeValorOrcado_histEx)
        cmd.Parameters.Append(Parameters.QtdeValorVinculado_histEx)
        cmd.Parameters.Append(Parameters.QtdeValorExtrapolado_histEx)
        cmd.Parameters.Append(Parameters.Saldo_histEx)
        cmd.Parameters.Append(Parameters.PorcConsumida_histEx)
        cmd.Parameters.Append(Parameters.TipoControle_histEx)
        cmd.Parameters.Append(Parameters.Origem_histEx)
        cmd.Parameters.Append(Parameters.Num_histEx)
    End Sub

    ''' <summary>
    ''' Single-column key: only Num_histEx is reported to the base class as part of the primary key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_histEx}
    End Function

    ''' <summary>
    ''' Num_histEx is also the identity column, which is why the insert leaves it out of its column
    ''' list and reads it back through SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_histEx
    End Function

    ''' <summary>
    ''' Reads the whole table into the rowset with no parameters, passing Nothing for the parameter
    ''' dictionary, and returns the Boolean from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim p As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, p, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, using a zero-based Index. Index
    ''' 0 or any negative value leaves the cursor on the first row. Index 2 makes two MoveNext
    ''' calls and lands on the third row. An Index of RowCount or more steps RowCount - 1 times
    ''' from the start, which moves to the last row; with RowCount 3 and Index 5, two MoveNext
    ''' calls leave the cursor on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0 this branch is taken for any Index of 0 or more. The loop then runs from
        ' 0 To -2, so only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the parameter declarations for the key, then a SELECT filtered by GetWherePrimaryKey,
    ''' and loads it with the same dictionary. It is Overridable, so a derived entity can replace
    ''' how a single row is loaded.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_histEx As Integer) As Boolean

        Dim p As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""
        ' The Parameter object is the dictionary key and the integer is its value. Both the
        ' declaration text and LoadFromSql read this same dictionary.
        p.Add(Parameters.Num_histEx, Num_histEx)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(p)
        ' whereSql is still empty at this point, so this line contributes only "SELECT * FROM
        ' [HistJustExtrapolamentoLFF] WHERE ". The condition itself is appended two lines below.
        sql = sql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        whereSql = GetWherePrimaryKey()
        sql = sql + whereSql
        Return MyBase.LoadFromSql(sql, p, CommandTypeEnum.adCmdText)

    End Function

#Region "Parameters"
    ''' <summary>
    ''' Factory of ADO Parameter objects, one per column. Every property read calls
    ''' UAUADODBUtil.CriaADODBAParameter again rather than returning a stored object.
    ''' GetInsertCommand and AddJoinCondition strip the "@" from the name and use the rest as the
    ''' column name, so each name must match its ColumnNames constant.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Integer columns pass a SqlDbType with size 0.
        ''' </summary>
        Public Shared ReadOnly Property Num_histEx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_histEx", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumIcfo_histEx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumIcfo_histEx", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumJusAp_histEx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumJusAp_histEx", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' The double columns pass DataTypeEnum.adDouble with the extra arguments 18 and 6, which
        ''' is a different call form from the SqlDbType entries.
        ''' </summary>
        Public Shared ReadOnly Property QtdeValorOrcado_histEx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeValorOrcado_histEx", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeValorVinculado_histEx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeValorVinculado_histEx", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeValorExtrapolado_histEx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeValorExtrapolado_histEx", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property Saldo_histEx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Saldo_histEx", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property PorcConsumida_histEx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcConsumida_histEx", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt parameters carry the Byte values of the TipoControle_histEx and Origem_histEx
        ''' properties.
        ''' </summary>
        Public Shared ReadOnly Property TipoControle_histEx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoControle_histEx", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_histEx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_histEx", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible mirror of ColumnNames. ColumnNames is marked ComVisible(False), so COM clients
    ''' cannot reach its constants. Each name is therefore re-exposed here as a read-only instance
    ''' property that returns the same constant.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class HistJustExtrapolamentoLFFColumnNames

        Public ReadOnly Property Num_histEx As String
            Get
                Return ColumnNames.Num_histEx
            End Get
        End Property

        Public ReadOnly Property NumIcfo_histEx As String
            Get
                Return ColumnNames.NumIcfo_histEx
            End Get
        End Property

        Public ReadOnly Property NumJusAp_histEx As String
            Get
                Return ColumnNames.NumJusAp_histEx
            End Get
        End Property

        Public ReadOnly Property QtdeValorOrcado_histEx As String
            Get
                Return ColumnNames.QtdeValorOrcado_histEx
            End Get
        End Property

        Public ReadOnly Property QtdeValorVinculado_histEx As String
            Get
                Return ColumnNames.QtdeValorVinculado_histEx
            End Get
        End Property

        Public ReadOnly Property QtdeValorExtrapolado_histEx As String
            Get
                Return ColumnNames.QtdeValorExtrapolado_histEx
            End Get
        End Property

        Public ReadOnly Property Saldo_histEx As String
            Get
                Return ColumnNames.Saldo_histEx
            End Get
        End Property

        Public ReadOnly Property PorcConsumida_histEx As String
            Get
                Return ColumnNames.PorcConsumida_histEx
            End Get
        End Property

        Public ReadOnly Property TipoControle_histEx As String
            Get
                Return ColumnNames.TipoControle_histEx
            End Get
        End Property

        Public ReadOnly Property Origem_histEx As String
            Get
                Return ColumnNames.Origem_histEx
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time names of the table columns. WhereClause, AggregateClause, the join tear-offs
    ''' and the string properties all use these values as keys.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Num_histEx As String = "Num_histEx"
        Public Const NumIcfo_histEx As String = "NumIcfo_histEx"
        Public Const NumJusAp_histEx As String = "NumJusAp_histEx"
        Public Const QtdeValorOrcado_histEx As String = "QtdeValorOrcado_histEx"
        Public Const QtdeValorVinculado_histEx As String = "QtdeValorVinculado_histEx"
        Public Const QtdeValorExtrapolado_histEx As String = "QtdeValorExtrapolado_histEx"
        Public Const Saldo_histEx As String = "Saldo_histEx"
        Public Const PorcConsumida_histEx As String = "PorcConsumida_histEx"
        Public Const TipoControle_histEx As String = "TipoControle_histEx"
        Public Const Origem_histEx As String = "Origem_histEx"
    End Class
#End Region

    ''' <summary>
    ''' Creates the COM column-name object on the first call and returns that same instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistJustExtrapolamentoLFFColumnNames
        If ColumnNamesValue Is Nothing Then
            ColumnNamesValue = New HistJustExtrapolamentoLFFColumnNames
        End If

        Return ColumnNamesValue
    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM; Nothing until the first call.
    ''' </summary>
    Private ColumnNamesValue As HistJustExtrapolamentoLFFColumnNames

#Region "Properties"
    ''' <summary>
    ''' Typed accessors for the current row. Each one goes through GetField with this column's slot
    ''' in fields and the column name, then through the base typed getter or setter. They act on
    ''' whichever row the cursor is on, so position the cursor with Item, Rewind or a load before
    ''' reading.
    ''' </summary>
    Public Overridable Property Num_histEx As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_histEx, "Num_histEx"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_histEx, "Num_histEx"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column handled like Num_histEx, through GetInteger and SetInteger.
    ''' </summary>
    Public Overridable Property NumIcfo_histEx As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumIcfo_histEx, "NumIcfo_histEx"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumIcfo_histEx, "NumIcfo_histEx"), Value)
        End Set
    End Property

    Public Overridable Property NumJusAp_histEx As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumJusAp_histEx, "NumJusAp_histEx"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumJusAp_histEx, "NumJusAp_histEx"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double columns use GetDouble and SetDouble, matching the adDouble parameters in the
    ''' Parameters factory.
    ''' </summary>
    Public Overridable Property QtdeValorOrcado_histEx As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QtdeValorOrcado_histEx, "QtdeValorOrcado_histEx"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.QtdeValorOrcado_histEx, "QtdeValorOrcado_histEx"), Value)
        End Set
    End Property

    Public Overridable Property QtdeValorVinculado_histEx As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QtdeValorVinculado_histEx, "QtdeValorVinculado_histEx"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.QtdeValorVinculado_histEx, "QtdeValorVinculado_histEx"), Value)
        End Set
    End Property

    Public Overridable Property QtdeValorExtrapolado_histEx As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QtdeValorExtrapolado_histEx, "QtdeValorExtrapolado_histEx"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.QtdeValorExtrapolado_histEx, "QtdeValorExtrapolado_histEx"), Value)
        End Set
    End Property

    Public Overridable Property Saldo_histEx As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Saldo_histEx, "Saldo_histEx"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Saldo_histEx, "Saldo_histEx"), Value)
        End Set
    End Property

    Public Overridable Property PorcConsumida_histEx As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcConsumida_histEx, "PorcConsumida_histEx"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcConsumida_histEx, "PorcConsumida_histEx"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte properties back the TinyInt columns, so values range from 0 to 255.
    ''' </summary>
    Public Overridable Property TipoControle_histEx As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoControle_histEx, "TipoControle_histEx"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoControle_histEx, "TipoControle_histEx"), Value)
        End Set
    End Property

    Public Overridable Property Origem_histEx As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Origem_histEx, "Origem_histEx"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Origem_histEx, "Origem_histEx"), Value)
        End Set
    End Property


#Region "String Properties"

    ''' <summary>
    ''' String view of the column. The getter returns String.Empty when the column is null, without
    ''' converting anything. The setter treats String.Empty as a request to store null, and Nothing
    ''' as well, because VB string equality treats Nothing as empty. Any other text is parsed by
    ''' SetIntegerAsString and written through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_histEx As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_histEx) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_histEx, ColumnNames.Num_histEx))
            End If
        End Get
        Set(ByVal Value As String)
            ' Whitespace such as " " is not equal to String.Empty, so it goes to the parser
            ' instead of storing null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_histEx)
            Else
                ' Parses first, then assigns through Num_histEx, so the value follows the same
                ' GetField path as the typed setter.
                Me.Num_histEx = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumIcfo_histEx As String
        Get
            If Me.IsColumnNull(ColumnNames.NumIcfo_histEx) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumIcfo_histEx, ColumnNames.NumIcfo_histEx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumIcfo_histEx)
            Else
                Me.NumIcfo_histEx = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumJusAp_histEx As String
        Get
            If Me.IsColumnNull(ColumnNames.NumJusAp_histEx) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJusAp_histEx, ColumnNames.NumJusAp_histEx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumJusAp_histEx)
            Else
                Me.NumJusAp_histEx = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as the integer string properties, with the text parsed by
    ''' SetDoubleAsString and the value read back by GetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_QtdeValorOrcado_histEx As String
        Get
            If Me.IsColumnNull(ColumnNames.QtdeValorOrcado_histEx) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeValorOrcado_histEx, ColumnNames.QtdeValorOrcado_histEx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.QtdeValorOrcado_histEx)
            Else
                Me.QtdeValorOrcado_histEx = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeValorVinculado_histEx As String
        Get
            If Me.IsColumnNull(ColumnNames.QtdeValorVinculado_histEx) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeValorVinculado_histEx, ColumnNames.QtdeValorVinculado_histEx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.QtdeValorVinculado_histEx)
            Else
                Me.QtdeValorVinculado_histEx = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeValorExtrapolado_histEx As String
        Get
            If Me.IsColumnNull(ColumnNames.QtdeValorExtrapolado_histEx) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeValorExtrapolado_histEx, ColumnNames.QtdeValorExtrapolado_histEx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.QtdeValorExtrapolado_histEx)
            Else
                Me.QtdeValorExtrapolado_histEx = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Saldo_histEx As String
        Get
            If Me.IsColumnNull(ColumnNames.Saldo_histEx) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Saldo_histEx, ColumnNames.Saldo_histEx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Saldo_histEx)
            Else
                Me.Saldo_histEx = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcConsumida_histEx As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcConsumida_histEx) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcConsumida_histEx, ColumnNames.PorcConsumida_histEx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcConsumida_histEx)
            Else
                Me.PorcConsumida_histEx = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping, with the text parsed by SetByteAsString. Text outside what a Byte holds
    ''' is left to that parser.
    ''' </summary>
    Public Overridable Property s_TipoControle_histEx As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoControle_histEx) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoControle_histEx, ColumnNames.TipoControle_histEx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoControle_histEx)
            Else
                Me.TipoControle_histEx = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Origem_histEx As String
        Get
            If Me.IsColumnNull(ColumnNames.Origem_histEx) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_histEx, ColumnNames.Origem_histEx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Origem_histEx)
            Else
                Me.Origem_histEx = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region

#End Region

#Region "Class Property Declarations"
    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins list and exposes its join conditions per
    ''' column. JoinsProxy returns a new JoinClause on every lookup, so the _J cache fields live
    ''' only as long as one wrapper. Repeated lookups still get the same condition, because the
    ''' tear-off first searches the shared JoinConditions dictionary.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is bound to the wrapped JoinParameter rather than to this clause, so it
        ''' works the same way for every wrapper of that parameter.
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
        ''' Adds a column of the joined table to the result set through the JoinParameter;
        ''' ClearResultColumn below removes those columns again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and this wrapper's cache together. Other
        ''' JoinClause wrappers around the same parameter keep any conditions they cached.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_histEx_J = Nothing
            Me._NumIcfo_histEx_J = Nothing
            Me._NumJusAp_histEx_J = Nothing
            Me._QtdeValorOrcado_histEx_J = Nothing
            Me._QtdeValorVinculado_histEx_J = Nothing
            Me._QtdeValorExtrapolado_histEx_J = Nothing
            Me._Saldo_histEx_J = Nothing
            Me._PorcConsumida_histEx_J = Nothing
            Me._TipoControle_histEx_J = Nothing
            Me._Origem_histEx_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition on ColumnParameter, qualified by the alias of FromJoinClause when one
        ''' is given. For example, a FromJoinClause with JoinedAlias "H" and Parameters.Saldo_histEx
        ''' yields "[H].[Saldo_histEx]", while Nothing yields "Saldo_histEx". If a condition with
        ''' that name already exists, it is returned unchanged and Operand is not applied to it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _HistJustExtrapolamentoLFF.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As DAL.JoinCondition
            Dim CompleteColumnName As String
            ' Without a source clause, the bare name equals the ColumnNames constant, which is the
            ' same string the tear-off properties look up. Both routes therefore reach one
            ' condition.
            If FromJoinClause Is Nothing Then
                CompleteColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                CompleteColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim sqlWhereJoin As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(CompleteColumnName) Then
                sqlWhereJoin = Me._joinparameter.JoinConditions.Item(CompleteColumnName)
                Return sqlWhereJoin
            End If

            ' Creates the condition with the chosen operand. Unlike the tear-off conditions, its
            ' last argument is Nothing instead of the table name.
            sqlWhereJoin = New DAL.JoinCondition(CompleteColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            Me._joinparameter.AddJoinCondition(sqlWhereJoin)
            Return sqlWhereJoin
        End Function

        ''' <summary>
        ''' Cached per wrapper; the first read fetches or creates the condition through TearOff.
        ''' </summary>
        Public ReadOnly Property Num_histEx() As JoinCondition
            Get
                If Me._Num_histEx_J Is Nothing Then
                    Me._Num_histEx_J = Me.TearOff.Num_histEx
                End If
                Return _Num_histEx_J
            End Get
        End Property

        Public ReadOnly Property NumIcfo_histEx() As JoinCondition
            Get
                If Me._NumIcfo_histEx_J Is Nothing Then
                    Me._NumIcfo_histEx_J = Me.TearOff.NumIcfo_histEx
                End If
                Return _NumIcfo_histEx_J
            End Get
        End Property

        Public ReadOnly Property NumJusAp_histEx() As JoinCondition
            Get
                If Me._NumJusAp_histEx_J Is Nothing Then
                    Me._NumJusAp_histEx_J = Me.TearOff.NumJusAp_histEx
                End If
                Return _NumJusAp_histEx_J
            End Get
        End Property

        Public ReadOnly Property QtdeValorOrcado_histEx() As JoinCondition
            Get
                If Me._QtdeValorOrcado_histEx_J Is Nothing Then
                    Me._QtdeValorOrcado_histEx_J = Me.TearOff.QtdeValorOrcado_histEx
                End If
                Return _QtdeValorOrcado_histEx_J
            End Get
        End Property

        Public ReadOnly Property QtdeValorVinculado_histEx() As JoinCondition
            Get
                If Me._QtdeValorVinculado_histEx_J Is Nothing Then
                    Me._QtdeValorVinculado_histEx_J = Me.TearOff.QtdeValorVinculado_histEx
                End If
                Return _QtdeValorVinculado_histEx_J
            End Get
        End Property

        Public ReadOnly Property QtdeValorExtrapolado_histEx() As JoinCondition
            Get
                If Me._QtdeValorExtrapolado_histEx_J Is Nothing Then
                    Me._QtdeValorExtrapolado_histEx_J = Me.TearOff.QtdeValorExtrapolado_histEx
                End If
                Return _QtdeValorExtrapolado_histEx_J
            End Get
        End Property

        Public ReadOnly Property Saldo_histEx() As JoinCondition
            Get
                If Me._Saldo_histEx_J Is Nothing Then
                    Me._Saldo_histEx_J = Me.TearOff.Saldo_histEx
                End If
                Return _Saldo_histEx_J
            End Get
        End Property

        Public ReadOnly Property PorcConsumida_histEx() As JoinCondition
            Get
                If Me._PorcConsumida_histEx_J Is Nothing Then
                    Me._PorcConsumida_histEx_J = Me.TearOff.PorcConsumida_histEx
                End If
                Return _PorcConsumida_histEx_J
            End Get
        End Property

        Public ReadOnly Property TipoControle_histEx() As JoinCondition
            Get
                If Me._TipoControle_histEx_J Is Nothing Then
                    Me._TipoControle_histEx_J = Me.TearOff.TipoControle_histEx
                End If
                Return _TipoControle_histEx_J
            End Get
        End Property

        Public ReadOnly Property Origem_histEx() As JoinCondition
            Get
                If Me._Origem_histEx_J Is Nothing Then
                    Me._Origem_histEx_J = Me.TearOff.Origem_histEx
                End If
                Return _Origem_histEx_J
            End Get
        End Property

        ''' <summary>
        ''' Each slot is Nothing until its property is read, and again after ClearJoinConditions.
        ''' </summary>
        Private _Num_histEx_J As JoinCondition = Nothing
        Private _NumIcfo_histEx_J As JoinCondition = Nothing
        Private _NumJusAp_histEx_J As JoinCondition = Nothing
        Private _QtdeValorOrcado_histEx_J As JoinCondition = Nothing
        Private _QtdeValorVinculado_histEx_J As JoinCondition = Nothing
        Private _QtdeValorExtrapolado_histEx_J As JoinCondition = Nothing
        Private _Saldo_histEx_J As JoinCondition = Nothing
        Private _PorcConsumida_histEx_J As JoinCondition = Nothing
        Private _TipoControle_histEx_J As JoinCondition = Nothing
        Private _Origem_histEx_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Get-or-create over JoinParameter.JoinConditions, looked up by the bare column name. An
        ''' existing entry is returned. Otherwise a JoinCondition with the Equal operand and the
        ''' table name "HistJustExtrapolamentoLFF" is created and added. Unlike the where tear-off,
        ''' reading a property twice does not duplicate the condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_histEx() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' The lookup uses the bare column name, so a condition added by
                    ' AddJoinCondition with a source alias, named "[alias].[column]", is not found
                    ' here, and the two can exist side by side.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_histEx) Then
                        condition = Me._clause.JoinConditions.Item(ColumnNames.Num_histEx)
                        Return condition
                    End If

                    condition = New JoinCondition(ColumnNames.Num_histEx, Parameters.Num_histEx, "", WhereParameter.Operand.Equal, False, Nothing, "HistJustExtrapolamentoLFF")

                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumIcfo_histEx() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumIcfo_histEx) Then
                        condition = Me._clause.JoinConditions.Item(ColumnNames.NumIcfo_histEx)
                        Return condition
                    End If

                    condition = New JoinCondition(ColumnNames.NumIcfo_histEx, Parameters.NumIcfo_histEx, "", WhereParameter.Operand.Equal, False, Nothing, "HistJustExtrapolamentoLFF")

                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumJusAp_histEx() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumJusAp_histEx) Then
                        condition = Me._clause.JoinConditions.Item(ColumnNames.NumJusAp_histEx)
                        Return condition
                    End If

                    condition = New JoinCondition(ColumnNames.NumJusAp_histEx, Parameters.NumJusAp_histEx, "", WhereParameter.Operand.Equal, False, Nothing, "HistJustExtrapolamentoLFF")

                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property QtdeValorOrcado_histEx() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeValorOrcado_histEx) Then
                        condition = Me._clause.JoinConditions.Item(ColumnNames.QtdeValorOrcado_histEx)
                        Return condition
                    End If

                    condition = New JoinCondition(ColumnNames.QtdeValorOrcado_histEx, Parameters.QtdeValorOrcado_histEx, "", WhereParameter.Operand.Equal, False, Nothing, "HistJustExtrapolamentoLFF")

                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property QtdeValorVinculado_histEx() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeValorVinculado_histEx) Then
                        condition = Me._clause.JoinConditions.Item(ColumnNames.QtdeValorVinculado_histEx)
                        Return condition
                    End If

                    condition = New JoinCondition(ColumnNames.QtdeValorVinculado_histEx, Parameters.QtdeValorVinculado_histEx, "", WhereParameter.Operand.Equal, False, Nothing, "HistJustExtrapolamentoLFF")

                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property QtdeValorExtrapolado_histEx() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeValorExtrapolado_histEx) Then
                        condition = Me._clause.JoinConditions.Item(ColumnNames.QtdeValorExtrapolado_histEx)
                        Return condition
                    End If

                    condition = New JoinCondition(ColumnNames.QtdeValorExtrapolado_histEx, Parameters.QtdeValorExtrapolado_histEx, "", WhereParameter.Operand.Equal, False, Nothing, "HistJustExtrapolamentoLFF")

                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Saldo_histEx() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Saldo_histEx) Then
                        condition = Me._clause.JoinConditions.Item(ColumnNames.Saldo_histEx)
                        Return condition
                    End If

                    condition = New JoinCondition(ColumnNames.Saldo_histEx, Parameters.Saldo_histEx, "", WhereParameter.Operand.Equal, False, Nothing, "HistJustExtrapolamentoLFF")

                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property PorcConsumida_histEx() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcConsumida_histEx) Then
                        condition = Me._clause.JoinConditions.Item(ColumnNames.PorcConsumida_histEx)
                        Return condition
                    End If

                    condition = New JoinCondition(ColumnNames.PorcConsumida_histEx, Parameters.PorcConsumida_histEx, "", WhereParameter.Operand.Equal, False, Nothing, "HistJustExtrapolamentoLFF")

                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoControle_histEx() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoControle_histEx) Then
                        condition = Me._clause.JoinConditions.Item(ColumnNames.TipoControle_histEx)
                        Return condition
                    End If

                    condition = New JoinCondition(ColumnNames.TipoControle_histEx, Parameters.TipoControle_histEx, "", WhereParameter.Operand.Equal, False, Nothing, "HistJustExtrapolamentoLFF")

                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Origem_histEx() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_histEx) Then
                        condition = Me._clause.JoinConditions.Item(ColumnNames.Origem_histEx)
                        Return condition
                    End If

                    condition = New JoinCondition(ColumnNames.Origem_histEx, Parameters.Origem_histEx, "", WhereParameter.Operand.Equal, False, Nothing, "HistJustExtrapolamentoLFF")

                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property


            ''' <summary>
            ''' The shared JoinParameter whose condition dictionary every property here reads and
            ''' extends.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

    End Class


    ''' <summary>
    ''' Typed view over the entity's joins. Shadows replaces the base default indexer, so callers
    ''' get a JoinClause instead of the raw JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As _HistJustExtrapolamentoLFF.JoinClause
            Get
                ' An unknown alias returns Nothing rather than throwing, so callers must check the
                ' result before reading a column property.
                If MyBase.Contains(JoinedAlias) Then
                    Return New _HistJustExtrapolamentoLFF.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property
    End Class

    ''' <summary>
    ''' Created once and handed to Query.SetJoins on first access, so the query and this property
    ''' share the same list from then on.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Validações"

    ''' <summary>
    ''' Validation entry point called before AddNew, Insert and Alter. The Catch rethrows with Throw
    ''' alone, which keeps the original stack trace, as do the other Try blocks in this class.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistJustExtrapolamentoLFFInfo As HistJustExtrapolamentoLFFInfo)
        Try
            ValidaDadosNotNull(objHistJustExtrapolamentoLFFInfo)
        Catch exc As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_histEx As Integer)


    End Sub

    Private Sub ValidaDadosNotNull(ByVal objHistJustExtrapolamentoLFFInfo As HistJustExtrapolamentoLFFInfo)
        Dim strInvalidProperties As String = ""
        Try
            If strInvalidProperties <> "" Then
                Throw New ExceptionValoresInvalidos("", strInvalidProperties)
            End If
        Catch exc As Exception
            Throw
        End Try
    End Sub
#End Region
#Region "Operations"

    ''' <summary>
    ''' Adds an empty row through the base class, with no validation and no field copy.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Writes an info object into the rowset as an upsert. When rows are loaded, it first searches
    ''' by the info's key. Only if that search ends at EOF, with no current row, is a new row added;
    ''' otherwise the current row is overwritten. With no rows loaded, a new row is always added.
    ''' Num_histEx is not copied, because it is the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistJustExtrapolamentoLFFInfo As HistJustExtrapolamentoLFFInfo)
        Try
            ValidaDados(objHistJustExtrapolamentoLFFInfo)
            If RowCount <> 0 Then
                Me.FindByPrimaryKey(objHistJustExtrapolamentoLFFInfo)
                ' EOF after the search means the key was not found among the loaded rows.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Each assignment goes through the typed setter onto whichever row is current after
            ' the branch above.
            Me.NumIcfo_histEx = objHistJustExtrapolamentoLFFInfo.NumIcfo_histEx
            Me.NumJusAp_histEx = objHistJustExtrapolamentoLFFInfo.NumJusAp_histEx
            Me.QtdeValorOrcado_histEx = objHistJustExtrapolamentoLFFInfo.QtdeValorOrcado_histEx
            Me.QtdeValorVinculado_histEx = objHistJustExtrapolamentoLFFInfo.QtdeValorVinculado_histEx
            Me.QtdeValorExtrapolado_histEx = objHistJustExtrapolamentoLFFInfo.QtdeValorExtrapolado_histEx
            Me.Saldo_histEx = objHistJustExtrapolamentoLFFInfo.Saldo_histEx
            Me.PorcConsumida_histEx = objHistJustExtrapolamentoLFFInfo.PorcConsumida_histEx
            Me.TipoControle_histEx = objHistJustExtrapolamentoLFFInfo.TipoControle_histEx
            Me.Origem_histEx = objHistJustExtrapolamentoLFFInfo.Origem_histEx
        Catch exc As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates the info and passes it to the base Insert, then returns info.Num_histEx. The
    ''' caller receives the new key only if the base Insert writes it back into the info object.
    ''' </summary>
    Public Function Insert(ByVal objHistJustExtrapolamentoLFFInfo As HistJustExtrapolamentoLFFInfo) As Integer
        Try
            ValidaDados(objHistJustExtrapolamentoLFFInfo)
            MyBase.Insert(objHistJustExtrapolamentoLFFInfo)

            Return objHistJustExtrapolamentoLFFInfo.Num_histEx
        Catch exc As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Validates the info and delegates the update to the base Alter with the same object.
    ''' </summary>
    Public Sub Alter(ByVal objHistJustExtrapolamentoLFFInfo As HistJustExtrapolamentoLFFInfo)
        Try
            ValidaDados(objHistJustExtrapolamentoLFFInfo)
            MyBase.Alter(objHistJustExtrapolamentoLFFInfo)
        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new info object, leaving the other fields at their defaults, and calls
    ''' the info overload, which performs both the database delete and the rowset cleanup.
    ''' </summary>
    Public Sub Delete(ByVal Num_histEx As Integer)
        Try
            ValidaDELETE(Num_histEx)
            Dim objHistJustExtrapolamentoLFFInfo As HistJustExtrapolamentoLFFInfo = New HistJustExtrapolamentoLFFInfo
            objHistJustExtrapolamentoLFFInfo.Num_histEx = Num_histEx

            Delete(objHistJustExtrapolamentoLFFInfo)

        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the record by key through the base class, then removes the same row from the loaded
    ''' rowset so the in-memory view stays consistent. The position and filter are saved first and
    ''' restored last, so the caller's cursor and filter are kept, though the row itself is gone.
    ''' </summary>
    Public Sub Delete(ByVal objHistJustExtrapolamentoLFFInfo As HistJustExtrapolamentoLFFInfo)

        Dim objHistJustExtrapolamentoLFF As HistJustExtrapolamentoLFF = New HistJustExtrapolamentoLFF
        Try
            ValidaDELETE(objHistJustExtrapolamentoLFFInfo.Num_histEx)
            MyBase.Delete(objHistJustExtrapolamentoLFFInfo)
            If RowCount <> 0 Then ' só faz se tiver dado na tabela
                ' Saves the cursor position and filter because the key search below repositions
                ' the view.
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the key is copied into the search object, so the lookup does not depend on
                ' the other values in the caller's info.
                Dim objHistJustExtrapolamentoLFFInfoTMP As HistJustExtrapolamentoLFFInfo = New HistJustExtrapolamentoLFFInfo
                objHistJustExtrapolamentoLFFInfoTMP.Num_histEx = objHistJustExtrapolamentoLFFInfo.Num_histEx
                Me.FindByPrimaryKey(objHistJustExtrapolamentoLFFInfoTMP)
                ' If the key was not among the loaded rows, the view is at EOF and nothing is
                ' removed locally.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Commits the removal in the rowset only; the database delete was already done
                    ' by MyBase.Delete.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch exc As Exception
            Throw
        End Try
    End Sub

#End Region
#Region "CutomInfo"
    ''' <summary>
    ''' Copies all ten columns of the current row, Num_histEx included, into a new info object. This
    ''' is the reverse of AddNew(info), which skips the key.
    ''' </summary>
    Public Function GetInfoData() As HistJustExtrapolamentoLFFInfo
        Dim objHistJustExtrapolamentoLFFInfo As HistJustExtrapolamentoLFFInfo = New HistJustExtrapolamentoLFFInfo
        ' When the view is at BOF or EOF no row is current, and a new info object with
        ' default field values is returned. Callers cannot tell this apart from a row whose
        ' fields hold those defaults.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return objHistJustExtrapolamentoLFFInfo
        End If
        objHistJustExtrapolamentoLFFInfo.Num_histEx = Me.Num_histEx
        objHistJustExtrapolamentoLFFInfo.NumIcfo_histEx = Me.NumIcfo_histEx
        objHistJustExtrapolamentoLFFInfo.NumJusAp_histEx = Me.NumJusAp_histEx
        objHistJustExtrapolamentoLFFInfo.QtdeValorOrcado_histEx = Me.QtdeValorOrcado_histEx
        objHistJustExtrapolamentoLFFInfo.QtdeValorVinculado_histEx = Me.QtdeValorVinculado_histEx
        objHistJustExtrapolamentoLFFInfo.QtdeValorExtrapolado_histEx = Me.QtdeValorExtrapolado_histEx
        objHistJustExtrapolamentoLFFInfo.Saldo_histEx = Me.Saldo_histEx
        objHistJustExtrapolamentoLFFInfo.PorcConsumida_histEx = Me.PorcConsumida_histEx
        objHistJustExtrapolamentoLFFInfo.TipoControle_histEx = Me.TipoControle_histEx
        objHistJustExtrapolamentoLFFInfo.Origem_histEx = Me.Origem_histEx
        Return objHistJustExtrapolamentoLFFInfo
    End Function
#End Region
    ''' <summary>
    ''' Per-column Field slots passed to GetField by every typed and string property; there is one
    ''' MyFields instance per entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Ten Field properties, one per column, each starting as Nothing.
    ''' </summary>
    Private Class MyFields

        Public Property Num_histEx As Field

        Public Property NumIcfo_histEx As Field

        Public Property NumJusAp_histEx As Field

        Public Property QtdeValorOrcado_histEx As Field

        Public Property QtdeValorVinculado_histEx As Field

        Public Property QtdeValorExtrapolado_histEx As Field

        Public Property Saldo_histEx As Field

        Public Property PorcConsumida_histEx As Field

        Public Property TipoControle_histEx As Field

        Public Property Origem_histEx As Field

    End Class

    ''' <summary>
    ''' Sets QuerySource, the table name used by every SQL string and where parameter here. It must
    ''' be set before any command is built, and the constructor is where that is guaranteed.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.QuerySource = "HistJustExtrapolamentoLFF"
    End Sub

End Class
