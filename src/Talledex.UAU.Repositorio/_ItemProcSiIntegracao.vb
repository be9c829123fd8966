' Maps the table named by QuerySource (set in the constructor) onto a SqlClientEntity subclass.
' Typed properties read and write the current row through cached Field slots, string twins turn an
' empty string into a NULL column, and the info-object methods validate and then hand the work to
' the base class. The nested WhereClause, AggregateClause and JoinClause objects add criteria to
' the entity's Query the first time a column property is read, and they cache the result until
' their reset methods run. Every command and criterion takes its parameter objects from the shared
' Parameters factory and its names from ColumnNames, so column names, types and sizes are defined
' once.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is used through a derived type. All SQL it builds targets
''' QuerySource. The ten names returned by GetPrimaryKeyFields are the key columns that this class
''' also uses in LoadByPrimaryKey, the delete command and both Delete overloads.
''' </summary>
Public MustInherit Class _ItemProcSiIntegracao : Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot, together with the
    ''' column name, to GetField, so each entity keeps its own slots.
    ''' </summary>
    Private fields As New MyFields()

#Region " Where Clause "
    ''' <summary>
    ''' Builds equality filters for this entity's Query. Each column property creates its
    ''' WhereParameter once, through TearOff, and then returns the cached object, so reading
    ''' Where.Obra_itsi twice edits a single condition rather than adding two. Reading
    ''' TearOff.Obra_itsi directly adds a fresh condition on every read, which is the way to put two
    ''' conditions on one column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that the tear-off properties can reach its Query and QuerySource
        ''' when they register a condition.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept for the life of the clause. The tear-off holds no
        ''' per-column state, so one instance serves all twelve properties.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' On the first read, the TearOff property creates and registers an Equal condition on
        ''' Empresa_itsi. Later reads return that same object until WhereClauseReset clears the
        ''' cache. The eleven properties below repeat this pattern for their own columns.
        ''' </summary>
        Public ReadOnly Property [Empresa_itsi]() As WhereParameter
            Get
                If _Empresa_itsi_W Is Nothing Then
                    _Empresa_itsi_W = TearOff.[Empresa_itsi]
                End If
                Return _Empresa_itsi_W
            End Get
        End Property

        Public ReadOnly Property [NumProc_itsi]() As WhereParameter
            Get
                If _NumProc_itsi_W Is Nothing Then
                    _NumProc_itsi_W = TearOff.[NumProc_itsi]
                End If
                Return _NumProc_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Obra_itsi]() As WhereParameter
            Get
                If _Obra_itsi_W Is Nothing Then
                    _Obra_itsi_W = TearOff.[Obra_itsi]
                End If
                Return _Obra_itsi_W
            End Get
        End Property

        Public ReadOnly Property [InsumoProc_itsi]() As WhereParameter
            Get
                If _InsumoProc_itsi_W Is Nothing Then
                    _InsumoProc_itsi_W = TearOff.[InsumoProc_itsi]
                End If
                Return _InsumoProc_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Item_itsi]() As WhereParameter
            Get
                If _Item_itsi_W Is Nothing Then
                    _Item_itsi_W = TearOff.[Item_itsi]
                End If
                Return _Item_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Prod_itsi]() As WhereParameter
            Get
                If _Prod_itsi_W Is Nothing Then
                    _Prod_itsi_W = TearOff.[Prod_itsi]
                End If
                Return _Prod_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Contrato_itsi]() As WhereParameter
            Get
                If _Contrato_itsi_W Is Nothing Then
                    _Contrato_itsi_W = TearOff.[Contrato_itsi]
                End If
                Return _Contrato_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Serv_itsi]() As WhereParameter
            Get
                If _Serv_itsi_W Is Nothing Then
                    _Serv_itsi_W = TearOff.[Serv_itsi]
                End If
                Return _Serv_itsi_W
            End Get
        End Property

        Public ReadOnly Property [InsumoPL_itsi]() As WhereParameter
            Get
                If _InsumoPL_itsi_W Is Nothing Then
                    _InsumoPL_itsi_W = TearOff.[InsumoPL_itsi]
                End If
                Return _InsumoPL_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' PLMes_itsi is the only date column, so the condition it registers carries the DateTime
        ''' parameter from Parameters.PLMes_itsi.
        ''' </summary>
        Public ReadOnly Property [PLMes_itsi]() As WhereParameter
            Get
                If _PLMes_itsi_W Is Nothing Then
                    _PLMes_itsi_W = TearOff.[PLMes_itsi]
                End If
                Return _PLMes_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Qtde_itsi and Preco_itsi are not among the key columns, yet they can be filtered like
        ''' any other column. Their parameters come from the DataTypeEnum overload of the factory.
        ''' </summary>
        Public ReadOnly Property [Qtde_itsi]() As WhereParameter
            Get
                If _Qtde_itsi_W Is Nothing Then
                    _Qtde_itsi_W = TearOff.[Qtde_itsi]
                End If
                Return _Qtde_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Preco_itsi]() As WhereParameter
            Get
                If _Preco_itsi_W Is Nothing Then
                    _Preco_itsi_W = TearOff.[Preco_itsi]
                End If
                Return _Preco_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both sides of the state: the cached conditions held here and the list held by the
        ''' Query. Flushing only the Query would leave these fields pointing at conditions that are
        ''' no longer registered, so a later Where.Obra_itsi would return a stale object whose value
        ''' no longer reaches the query. Clearing only the fields would leave the old conditions
        ''' applied.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_itsi_W = Nothing
            _NumProc_itsi_W = Nothing
            _Obra_itsi_W = Nothing
            _InsumoProc_itsi_W = Nothing
            _Item_itsi_W = Nothing
            _Prod_itsi_W = Nothing
            _Contrato_itsi_W = Nothing
            _Serv_itsi_W = Nothing
            _InsumoPL_itsi_W = Nothing
            _PLMes_itsi_W = Nothing
            _Qtde_itsi_W = Nothing
            _Preco_itsi_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Each property read builds a brand-new WhereParameter with the Equal operand and adds it
        ''' to the entity's Query, so nothing is cached here; WhereClause supplies the caching on
        ''' top. The column name comes from ColumnNames and the parameter from the Parameters
        ''' factory.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property [Empresa_itsi]() As WhereParameter
                Get
                    ' Parameters.Empresa_itsi calls the factory on each read, so this condition
                    ' gets its own parameter object rather than one shared with other conditions
                    ' or commands.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Empresa_itsi], Parameters.[Empresa_itsi], WhereParameter.Operand.Equal)
                    ' QuerySource is passed with the condition so the Query is told which table
                    ' the column belongs to. The registration must happen before Return; otherwise
                    ' the returned object would not affect the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumProc_itsi]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumProc_itsi], Parameters.[NumProc_itsi], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Obra_itsi]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Obra_itsi], Parameters.[Obra_itsi], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [InsumoProc_itsi]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[InsumoProc_itsi], Parameters.[InsumoProc_itsi], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Item_itsi]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Item_itsi], Parameters.[Item_itsi], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Prod_itsi]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Prod_itsi], Parameters.[Prod_itsi], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Contrato_itsi]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Contrato_itsi], Parameters.[Contrato_itsi], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Serv_itsi]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Serv_itsi], Parameters.[Serv_itsi], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [InsumoPL_itsi]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[InsumoPL_itsi], Parameters.[InsumoPL_itsi], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PLMes_itsi]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[PLMes_itsi], Parameters.[PLMes_itsi], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Qtde_itsi]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Qtde_itsi], Parameters.[Qtde_itsi], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Preco_itsi]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Preco_itsi], Parameters.[Preco_itsi], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference to the owning clause. Its _entity field is the route to the Query,
            ''' which is why the entity is stored on the clause and not here.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Each cache field stays Nothing until its property is first read, and it returns to
        ''' Nothing in WhereClauseReset. Nothing is what tells a property to register a new
        ''' condition.
        ''' </summary>
        Private _Empresa_itsi_W As WhereParameter = Nothing
        Private _NumProc_itsi_W As WhereParameter = Nothing
        Private _Obra_itsi_W As WhereParameter = Nothing
        Private _InsumoProc_itsi_W As WhereParameter = Nothing
        Private _Item_itsi_W As WhereParameter = Nothing
        Private _Prod_itsi_W As WhereParameter = Nothing
        Private _Contrato_itsi_W As WhereParameter = Nothing
        Private _Serv_itsi_W As WhereParameter = Nothing
        Private _InsumoPL_itsi_W As WhereParameter = Nothing
        Private _PLMes_itsi_W As WhereParameter = Nothing
        Private _Qtde_itsi_W As WhereParameter = Nothing
        Private _Preco_itsi_W As WhereParameter = Nothing
        ''' <summary>
        ''' The entity passed in by the Where property, that is, Me of the table class.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first read and then reused, so all conditions set through Where accumulate on one
    ''' clause and one Query for the life of the entity.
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

#Region " Aggregate Clause "
    ''' <summary>
    ''' Works like WhereClause but for aggregates. Each column property creates its
    ''' AggregateParameter once through TearOff, adds it to the Query and caches it, while reading
    ''' the tear-off directly adds a new aggregate every time. Unlike where conditions, aggregates
    ''' carry no operand and are registered without QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity whose Query collects the aggregates.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per clause, made on demand and reused by all twelve properties.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an aggregate on Empresa_itsi and caches it. The other eleven
        ''' properties do the same for their columns until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property [Empresa_itsi]() As AggregateParameter
            Get
                If _Empresa_itsi_W Is Nothing Then
                    _Empresa_itsi_W = TearOff.[Empresa_itsi]
                End If
                Return _Empresa_itsi_W
            End Get
        End Property

        Public ReadOnly Property [NumProc_itsi]() As AggregateParameter
            Get
                If _NumProc_itsi_W Is Nothing Then
                    _NumProc_itsi_W = TearOff.[NumProc_itsi]
                End If
                Return _NumProc_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Obra_itsi]() As AggregateParameter
            Get
                If _Obra_itsi_W Is Nothing Then
                    _Obra_itsi_W = TearOff.[Obra_itsi]
                End If
                Return _Obra_itsi_W
            End Get
        End Property

        Public ReadOnly Property [InsumoProc_itsi]() As AggregateParameter
            Get
                If _InsumoProc_itsi_W Is Nothing Then
                    _InsumoProc_itsi_W = TearOff.[InsumoProc_itsi]
                End If
                Return _InsumoProc_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Item_itsi]() As AggregateParameter
            Get
                If _Item_itsi_W Is Nothing Then
                    _Item_itsi_W = TearOff.[Item_itsi]
                End If
                Return _Item_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Prod_itsi]() As AggregateParameter
            Get
                If _Prod_itsi_W Is Nothing Then
                    _Prod_itsi_W = TearOff.[Prod_itsi]
                End If
                Return _Prod_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Contrato_itsi]() As AggregateParameter
            Get
                If _Contrato_itsi_W Is Nothing Then
                    _Contrato_itsi_W = TearOff.[Contrato_itsi]
                End If
                Return _Contrato_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Serv_itsi]() As AggregateParameter
            Get
                If _Serv_itsi_W Is Nothing Then
                    _Serv_itsi_W = TearOff.[Serv_itsi]
                End If
                Return _Serv_itsi_W
            End Get
        End Property

        Public ReadOnly Property [InsumoPL_itsi]() As AggregateParameter
            Get
                If _InsumoPL_itsi_W Is Nothing Then
                    _InsumoPL_itsi_W = TearOff.[InsumoPL_itsi]
                End If
                Return _InsumoPL_itsi_W
            End Get
        End Property

        Public ReadOnly Property [PLMes_itsi]() As AggregateParameter
            Get
                If _PLMes_itsi_W Is Nothing Then
                    _PLMes_itsi_W = TearOff.[PLMes_itsi]
                End If
                Return _PLMes_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Qtde_itsi]() As AggregateParameter
            Get
                If _Qtde_itsi_W Is Nothing Then
                    _Qtde_itsi_W = TearOff.[Qtde_itsi]
                End If
                Return _Qtde_itsi_W
            End Get
        End Property

        Public ReadOnly Property [Preco_itsi]() As AggregateParameter
            Get
                If _Preco_itsi_W Is Nothing Then
                    _Preco_itsi_W = TearOff.[Preco_itsi]
                End If
                Return _Preco_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Resets in the same two steps as WhereClauseReset. The cached aggregates are dropped, so
        ''' the next property read registers a new one, and FlushAggregateParameters empties the
        ''' Query's list, so the old aggregates stop applying.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_itsi_W = Nothing
            _NumProc_itsi_W = Nothing
            _Obra_itsi_W = Nothing
            _InsumoProc_itsi_W = Nothing
            _Item_itsi_W = Nothing
            _Prod_itsi_W = Nothing
            _Contrato_itsi_W = Nothing
            _Serv_itsi_W = Nothing
            _InsumoPL_itsi_W = Nothing
            _PLMes_itsi_W = Nothing
            _Qtde_itsi_W = Nothing
            _Preco_itsi_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every read creates and registers a new AggregateParameter from the column name and the
        ''' factory parameter. The local variable is named where although it holds an aggregate.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property [Empresa_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Empresa_itsi], Parameters.[Empresa_itsi])
                    ' Aggregates are added without a table name, unlike AddWhereParemeter, which
                    ' receives QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumProc_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumProc_itsi], Parameters.[NumProc_itsi])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Obra_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Obra_itsi], Parameters.[Obra_itsi])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [InsumoProc_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[InsumoProc_itsi], Parameters.[InsumoProc_itsi])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Item_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Item_itsi], Parameters.[Item_itsi])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Prod_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Prod_itsi], Parameters.[Prod_itsi])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Contrato_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Contrato_itsi], Parameters.[Contrato_itsi])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Serv_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Serv_itsi], Parameters.[Serv_itsi])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [InsumoPL_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[InsumoPL_itsi], Parameters.[InsumoPL_itsi])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PLMes_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[PLMes_itsi], Parameters.[PLMes_itsi])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Qtde_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Qtde_itsi], Parameters.[Qtde_itsi])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Preco_itsi]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Preco_itsi], Parameters.[Preco_itsi])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Caches for AggregateClause. Each is Nothing until the first read of its property, and
        ''' again after AggregateClauseReset.
        ''' </summary>
        Private _Empresa_itsi_W As AggregateParameter = Nothing
        Private _NumProc_itsi_W As AggregateParameter = Nothing
        Private _Obra_itsi_W As AggregateParameter = Nothing
        Private _InsumoProc_itsi_W As AggregateParameter = Nothing
        Private _Item_itsi_W As AggregateParameter = Nothing
        Private _Prod_itsi_W As AggregateParameter = Nothing
        Private _Contrato_itsi_W As AggregateParameter = Nothing
        Private _Serv_itsi_W As AggregateParameter = Nothing
        Private _InsumoPL_itsi_W As AggregateParameter = Nothing
        Private _PLMes_itsi_W As AggregateParameter = Nothing
        Private _Qtde_itsi_W As AggregateParameter = Nothing
        Private _Preco_itsi_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created lazily, so aggregates added through it accumulate
    ''' until reset.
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

#Region " Update Clause "

    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As New CommandClass()

        Dim SqlInsertFields As New StringBuilder()
        Dim SqlInsertValues As New StringBuilder()

        ' Plain text command; the ? markers are bound by position to cmd.Parameters.
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' CreateParameters always appends twelve parameters, so both builders are non-empty and
        ' end with a comma that the Format call trims.
        For Each param As Parameter In cmd.Parameters
            SqlInsertFields.Append("[")
            ' Removing the @ turns the parameter name back into the column name, for example
            ' @Qtde_itsi into Qtde_itsi, which relies on Parameters naming each parameter after
            ' its column.
            SqlInsertFields.Append(param.Name.Replace("@", ""))
            SqlInsertFields.Append("],")
            SqlInsertValues.Append("?,")
        Next param

        ' ToString(0, Length - 1) drops the final comma of each list, so the text
        ' [Empresa_itsi],...,[Preco_itsi], becomes a valid column list.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, SqlInsertFields.ToString(0, SqlInsertFields.Length - 1), SqlInsertValues.ToString(0, SqlInsertValues.Length - 1))

        GetInsertCommand = cmd

    End Function


    ''' <summary>
    ''' Uses the same twelve parameters as the insert and lets the base class's GetSQLUpdate turn
    ''' the parameter collection into the statement text, so the parameters must be appended before
    ''' the text is built.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        GetUpdateCommand = cmd

    End Function


    ''' <summary>
    ''' Deletes one row by its key. Only the ten key parameters are appended, the same columns
    ''' GetPrimaryKeyFields lists; Qtde_itsi and Preco_itsi are not key columns. The statement is a
    ''' parameter declaration prefix followed by DELETE FROM [table] WHERE and the key condition
    ''' from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim SqlStr As New StringBuilder
        Dim cmd As New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.[Empresa_itsi])
        cmd.Parameters.Append(Parameters.[NumProc_itsi])
        cmd.Parameters.Append(Parameters.[Obra_itsi])
        cmd.Parameters.Append(Parameters.[InsumoProc_itsi])
        cmd.Parameters.Append(Parameters.[Item_itsi])
        cmd.Parameters.Append(Parameters.[Prod_itsi])
        cmd.Parameters.Append(Parameters.[Contrato_itsi])
        cmd.Parameters.Append(Parameters.[Serv_itsi])
        cmd.Parameters.Append(Parameters.[InsumoPL_itsi])
        cmd.Parameters.Append(Parameters.[PLMes_itsi])

        ' The declaration prefix is built from the parameters already in cmd.Parameters, so all
        ' the Append calls have to come before this line. The DELETE text is added after the
        ' prefix on the next line.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The table name is bracketed as in the insert, and the WHERE text is whatever
        ' GetWherePrimaryKey returns.
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        GetDeleteCommand = cmd

    End Function


    ''' <summary>
    ''' Appends all twelve column parameters in table-column order. GetInsertCommand derives both
    ''' its column list and its placeholders from this order, and GetUpdateCommand passes the same
    ''' collection to GetSQLUpdate. A new column must therefore be appended here as well as added to
    ''' Parameters, ColumnNames and the typed properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.[Empresa_itsi])
        cmd.Parameters.Append(Parameters.[NumProc_itsi])
        cmd.Parameters.Append(Parameters.[Obra_itsi])
        cmd.Parameters.Append(Parameters.[InsumoProc_itsi])
        cmd.Parameters.Append(Parameters.[Item_itsi])
        cmd.Parameters.Append(Parameters.[Prod_itsi])
        cmd.Parameters.Append(Parameters.[Contrato_itsi])
        cmd.Parameters.Append(Parameters.[Serv_itsi])
        cmd.Parameters.Append(Parameters.[InsumoPL_itsi])
        cmd.Parameters.Append(Parameters.[PLMes_itsi])
        cmd.Parameters.Append(Parameters.[Qtde_itsi])
        cmd.Parameters.Append(Parameters.[Preco_itsi])


    End Sub

    ''' <summary>
    ''' Lists the ten key columns, which are every column except Qtde_itsi and Preco_itsi, in
    ''' alphabetical order. LoadByPrimaryKey, Delete and ValidaDELETE take their key arguments in
    ''' this same alphabetical order, which differs from the column order CreateParameters uses.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Contrato_itsi", "Empresa_itsi", "InsumoPL_itsi", "InsumoProc_itsi", "Item_itsi", "NumProc_itsi", "Obra_itsi", "PLMes_itsi", "Prod_itsi", "Serv_itsi"}

    End Function

#End Region

#Region " Join Clause "
    ''' <summary>
    ''' Wraps one JoinParameter from the Query's join list. Column properties cache JoinConditions
    ''' in the same way WhereClause caches conditions, but the conditions themselves live in the
    ''' JoinParameter's JoinConditions dictionary, which outlives this wrapper.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' JParameter is the join this clause edits; every method below acts on it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off receives the JoinParameter itself rather than this clause, because it reads
        ''' and writes the JoinConditions dictionary directly.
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
        ''' Forwards the column name to AddResultColumnFromJoinedTable on the wrapped join; no check
        ''' is made here that the column exists.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the join's condition dictionary and every cached property, so the next property
        ''' read creates a new condition. Clearing only the dictionary would leave the properties
        ''' returning conditions that are no longer in the join. The method is Protected, so only
        ''' JoinClause and its subclasses can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_itsi_J = Nothing
            Me._NumProc_itsi_J = Nothing
            Me._Obra_itsi_J = Nothing
            Me._InsumoProc_itsi_J = Nothing
            Me._Item_itsi_J = Nothing
            Me._Prod_itsi_J = Nothing
            Me._Contrato_itsi_J = Nothing
            Me._Serv_itsi_J = Nothing
            Me._InsumoPL_itsi_J = Nothing
            Me._PLMes_itsi_J = Nothing
            Me._Qtde_itsi_J = Nothing
            Me._Preco_itsi_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String
            Dim JoinCond As JoinCondition

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Alias and column are bracketed separately, so the text reads [alias].[column].
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Reusing an existing entry keeps one condition per column text. A new JoinCondition
            ' gets an empty third argument and Nothing for the last two.
            If (_joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
                JoinCond = _joinparameter.JoinConditions(ColumnName)
            Else
                JoinCond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JoinCond)
            End If

            Return JoinCond

        End Function

        ''' <summary>
        ''' The first read fetches or creates the join condition on Empresa_itsi through TearOff and
        ''' caches it. The other eleven properties do the same for their columns until
        ''' ClearJoinConditions runs.
        ''' </summary>
        Public ReadOnly Property [Empresa_itsi]() As JoinCondition
            Get
                If _Empresa_itsi_J Is Nothing Then
                    _Empresa_itsi_J = TearOff.[Empresa_itsi]
                End If
                Return _Empresa_itsi_J
            End Get
        End Property

        Public ReadOnly Property [NumProc_itsi]() As JoinCondition
            Get
                If _NumProc_itsi_J Is Nothing Then
                    _NumProc_itsi_J = TearOff.[NumProc_itsi]
                End If
                Return _NumProc_itsi_J
            End Get
        End Property

        Public ReadOnly Property [Obra_itsi]() As JoinCondition
            Get
                If _Obra_itsi_J Is Nothing Then
                    _Obra_itsi_J = TearOff.[Obra_itsi]
                End If
                Return _Obra_itsi_J
            End Get
        End Property

        Public ReadOnly Property [InsumoProc_itsi]() As JoinCondition
            Get
                If _InsumoProc_itsi_J Is Nothing Then
                    _InsumoProc_itsi_J = TearOff.[InsumoProc_itsi]
                End If
                Return _InsumoProc_itsi_J
            End Get
        End Property

        Public ReadOnly Property [Item_itsi]() As JoinCondition
            Get
                If _Item_itsi_J Is Nothing Then
                    _Item_itsi_J = TearOff.[Item_itsi]
                End If
                Return _Item_itsi_J
            End Get
        End Property

        Public ReadOnly Property [Prod_itsi]() As JoinCondition
            Get
                If _Prod_itsi_J Is Nothing Then
                    _Prod_itsi_J = TearOff.[Prod_itsi]
                End If
                Return _Prod_itsi_J
            End Get
        End Property

        Public ReadOnly Property [Contrato_itsi]() As JoinCondition
            Get
                If _Contrato_itsi_J Is Nothing Then
                    _Contrato_itsi_J = TearOff.[Contrato_itsi]
                End If
                Return _Contrato_itsi_J
            End Get
        End Property

        Public ReadOnly Property [Serv_itsi]() As JoinCondition
            Get
                If _Serv_itsi_J Is Nothing Then
                    _Serv_itsi_J = TearOff.[Serv_itsi]
                End If
                Return _Serv_itsi_J
            End Get
        End Property

        Public ReadOnly Property [InsumoPL_itsi]() As JoinCondition
            Get
                If _InsumoPL_itsi_J Is Nothing Then
                    _InsumoPL_itsi_J = TearOff.[InsumoPL_itsi]
                End If
                Return _InsumoPL_itsi_J
            End Get
        End Property

        Public ReadOnly Property [PLMes_itsi]() As JoinCondition
            Get
                If _PLMes_itsi_J Is Nothing Then
                    _PLMes_itsi_J = TearOff.[PLMes_itsi]
                End If
                Return _PLMes_itsi_J
            End Get
        End Property

        Public ReadOnly Property [Qtde_itsi]() As JoinCondition
            Get
                If _Qtde_itsi_J Is Nothing Then
                    _Qtde_itsi_J = TearOff.[Qtde_itsi]
                End If
                Return _Qtde_itsi_J
            End Get
        End Property

        Public ReadOnly Property [Preco_itsi]() As JoinCondition
            Get
                If _Preco_itsi_J Is Nothing Then
                    _Preco_itsi_J = TearOff.[Preco_itsi]
                End If
                Return _Preco_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up each column by its bare name, the same text AddJoinCondition uses when
        ''' FromJoinClause is Nothing, and creates an Equal condition only when none is stored yet.
        ''' Because the lookup reads the JoinParameter, a fresh JoinClause over the same join finds
        ''' the conditions that an earlier wrapper added.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property [Empresa_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("Empresa_itsi") Then
                        Return _clause.JoinConditions("Empresa_itsi")
                    Else
                        ' The last argument is the literal table name, which matches the
                        ' QuerySource set in the constructor. Renaming the table means changing
                        ' this literal in every tear-off here as well.
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[Empresa_itsi], Parameters.[Empresa_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property [NumProc_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("NumProc_itsi") Then
                        Return _clause.JoinConditions("NumProc_itsi")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[NumProc_itsi], Parameters.[NumProc_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property [Obra_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("Obra_itsi") Then
                        Return _clause.JoinConditions("Obra_itsi")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[Obra_itsi], Parameters.[Obra_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property [InsumoProc_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("InsumoProc_itsi") Then
                        Return _clause.JoinConditions("InsumoProc_itsi")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[InsumoProc_itsi], Parameters.[InsumoProc_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property [Item_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("Item_itsi") Then
                        Return _clause.JoinConditions("Item_itsi")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[Item_itsi], Parameters.[Item_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property [Prod_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("Prod_itsi") Then
                        Return _clause.JoinConditions("Prod_itsi")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[Prod_itsi], Parameters.[Prod_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property [Contrato_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("Contrato_itsi") Then
                        Return _clause.JoinConditions("Contrato_itsi")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[Contrato_itsi], Parameters.[Contrato_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property [Serv_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("Serv_itsi") Then
                        Return _clause.JoinConditions("Serv_itsi")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[Serv_itsi], Parameters.[Serv_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property [InsumoPL_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("InsumoPL_itsi") Then
                        Return _clause.JoinConditions("InsumoPL_itsi")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[InsumoPL_itsi], Parameters.[InsumoPL_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property [PLMes_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("PLMes_itsi") Then
                        Return _clause.JoinConditions("PLMes_itsi")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[PLMes_itsi], Parameters.[PLMes_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property [Qtde_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("Qtde_itsi") Then
                        Return _clause.JoinConditions("Qtde_itsi")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[Qtde_itsi], Parameters.[Qtde_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property [Preco_itsi]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey("Preco_itsi") Then
                        Return _clause.JoinConditions("Preco_itsi")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.[Preco_itsi], Parameters.[Preco_itsi], "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSiIntegracao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property


            ''' <summary>
            ''' The join being edited, not the JoinClause; see the TearOff property.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Caches belong to each wrapper. A new JoinClause starts with all of them Nothing, and the
        ''' tear-off then finds existing conditions through the dictionary.
        ''' </summary>
        Private _Empresa_itsi_J As JoinCondition = Nothing
        Private _NumProc_itsi_J As JoinCondition = Nothing
        Private _Obra_itsi_J As JoinCondition = Nothing
        Private _InsumoProc_itsi_J As JoinCondition = Nothing
        Private _Item_itsi_J As JoinCondition = Nothing
        Private _Prod_itsi_J As JoinCondition = Nothing
        Private _Contrato_itsi_J As JoinCondition = Nothing
        Private _Serv_itsi_J As JoinCondition = Nothing
        Private _InsumoPL_itsi_J As JoinCondition = Nothing
        Private _PLMes_itsi_J As JoinCondition = Nothing
        Private _Qtde_itsi_J As JoinCondition = Nothing
        Private _Preco_itsi_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Join list registered with the Query by the Joins property. The indexer builds a new
    ''' JoinClause on every access, so nothing cached in one wrapper carries over to the next. An
    ''' unknown alias yields Nothing, so Joins(alias).Obra_itsi on a missing alias raises a
    ''' NullReferenceException.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy : Inherits DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Moves the cursor to a zero-based row position by rewinding and then stepping forward, so the
    ''' cost grows with Index. Example: Item(0) leaves the cursor on the first row and Item(2) on
    ''' the third.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' An Index at or beyond RowCount moves RowCount - 1 times from the first row, which
        ' leaves the cursor on the last row. Example: with 5 rows, Item(5) and Item(7) both
        ' end on the fifth row.
        If Index >= MyBase.RowCount Then
            ' With no rows, any Index of zero or more reaches this branch, and the loop from 0 to
            ' -2 does not run, so only Rewind happens.
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                Call MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both stop on the first row, so Item(-3) acts like Item(0).
            MyBase.Rewind()
        Else
            ' Makes Index MoveNext calls from the first row. For Item(3) the loop runs for i = 0
            ' to 2, which is three steps, ending on the fourth row.
            Call MyBase.Rewind()
            For i = 0 To Index - 1
                Call MyBase.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Created and passed to Query.SetJoins once. Later reads return the same list, so joins added
    ''' through it are the ones the Query holds.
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
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameters of each column. Every property calls CriaADODBAParameter
    ''' again on each read, so each command or condition gets its own parameter object. The name is
    ''' the column name with an @ prefix, which GetInsertCommand and AddJoinCondition strip to get
    ''' the column name back.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property [Empresa_itsi]() As Parameter
            Get
                ' Fixed-size types such as SmallInt are passed a size of 0; the VarChar columns
                ' below give their lengths, 5, 10 or 50.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_itsi", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [NumProc_itsi]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_itsi", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [Obra_itsi]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_itsi", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property [InsumoProc_itsi]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoProc_itsi", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property [Item_itsi]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_itsi", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property [Prod_itsi]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_itsi", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [Contrato_itsi]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_itsi", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [Serv_itsi]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_itsi", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property [InsumoPL_itsi]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoPL_itsi", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property [PLMes_itsi]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PLMes_itsi", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Qtde_itsi and Preco_itsi use the DataTypeEnum overload with two extra arguments instead
        ''' of a SqlDbType. The typed properties read and write both as Double.
        ''' </summary>
        Public Shared ReadOnly Property [Qtde_itsi]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_itsi", DataTypeEnum.adDouble, 30, 18S)
            End Get
        End Property

        Public Shared ReadOnly Property [Preco_itsi]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Preco_itsi", DataTypeEnum.adDouble, 30, 18S)
            End Get
        End Property


    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Column name constants used by the tear-offs, GetField, IsColumnNull and SetColumnNull. The
    ''' class is ComVisible(False); COM clients get the same strings through
    ''' ItemProcSiIntegracaoColumnNames.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const [Empresa_itsi] As String = "Empresa_itsi"
        Public Const [NumProc_itsi] As String = "NumProc_itsi"
        Public Const [Obra_itsi] As String = "Obra_itsi"
        Public Const [InsumoProc_itsi] As String = "InsumoProc_itsi"
        Public Const [Item_itsi] As String = "Item_itsi"
        Public Const [Prod_itsi] As String = "Prod_itsi"
        Public Const [Contrato_itsi] As String = "Contrato_itsi"
        Public Const [Serv_itsi] As String = "Serv_itsi"
        Public Const [InsumoPL_itsi] As String = "InsumoPL_itsi"
        Public Const [PLMes_itsi] As String = "PLMes_itsi"
        Public Const [Qtde_itsi] As String = "Qtde_itsi"
        Public Const [Preco_itsi] As String = "Preco_itsi"


    End Class
#End Region

#Region "MyFields TearOff's"
    ''' <summary>
    ''' Plain holder of one Field per column, reached only through the fields member. The properties
    ''' add no logic, so whatever GetField does with a slot decides what the slot holds.
    ''' </summary>
    Private Class MyFields

        Public Property [Empresa_itsi]() As UAUADODB.Field
            Get
                Return _Empresa_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_itsi = value
            End Set
        End Property
        Private _Empresa_itsi As UAUADODB.Field

        Public Property [NumProc_itsi]() As UAUADODB.Field
            Get
                Return _NumProc_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumProc_itsi = value
            End Set
        End Property
        Private _NumProc_itsi As UAUADODB.Field

        Public Property [Obra_itsi]() As UAUADODB.Field
            Get
                Return _Obra_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obra_itsi = value
            End Set
        End Property
        Private _Obra_itsi As UAUADODB.Field

        Public Property [InsumoProc_itsi]() As UAUADODB.Field
            Get
                Return _InsumoProc_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _InsumoProc_itsi = value
            End Set
        End Property
        Private _InsumoProc_itsi As UAUADODB.Field

        Public Property [Item_itsi]() As UAUADODB.Field
            Get
                Return _Item_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Item_itsi = value
            End Set
        End Property
        Private _Item_itsi As UAUADODB.Field

        Public Property [Prod_itsi]() As UAUADODB.Field
            Get
                Return _Prod_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Prod_itsi = value
            End Set
        End Property
        Private _Prod_itsi As UAUADODB.Field

        Public Property [Contrato_itsi]() As UAUADODB.Field
            Get
                Return _Contrato_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Contrato_itsi = value
            End Set
        End Property
        Private _Contrato_itsi As UAUADODB.Field

        Public Property [Serv_itsi]() As UAUADODB.Field
            Get
                Return _Serv_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Serv_itsi = value
            End Set
        End Property
        Private _Serv_itsi As UAUADODB.Field

        Public Property [InsumoPL_itsi]() As UAUADODB.Field
            Get
                Return _InsumoPL_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _InsumoPL_itsi = value
            End Set
        End Property
        Private _InsumoPL_itsi As UAUADODB.Field

        Public Property [PLMes_itsi]() As UAUADODB.Field
            Get
                Return _PLMes_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PLMes_itsi = value
            End Set
        End Property
        Private _PLMes_itsi As UAUADODB.Field

        Public Property [Qtde_itsi]() As UAUADODB.Field
            Get
                Return _Qtde_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Qtde_itsi = value
            End Set
        End Property
        Private _Qtde_itsi As UAUADODB.Field

        Public Property [Preco_itsi]() As UAUADODB.Field
            Get
                Return _Preco_itsi
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Preco_itsi = value
            End Set
        End Property
        Private _Preco_itsi As UAUADODB.Field

    End Class
#End Region

    ''' <summary>
    ''' QuerySource must be set before any query or command is built: LoadAll, LoadByPrimaryKey, the
    ''' insert and delete text and every where condition read it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ItemProcSiIntegracao"
    End Sub

    ''' <summary>
    ''' Forwards to the base without changes. The Overloads AddNew below adds validation and copying
    ''' from an info object.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters. Unlike the other statements, the table name
    ''' here is not bracketed. The Boolean returned is the base LoadFromSql result.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(Contrato_itsi As Integer, Empresa_itsi As Short, InsumoPL_itsi As String, InsumoProc_itsi As String, Item_itsi As String, NumProc_itsi As Integer, Obra_itsi As String, PLMes_itsi As Date, Prod_itsi As Integer, Serv_itsi As String) As Boolean

        ' The keys of this dictionary are parameter objects from the factory and the values are
        ' the arguments. They are added in table-column order, although the method's arguments
        ' arrive in alphabetical order.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim wherePK As String = ""
        parametros.Add(_ItemProcSiIntegracao.Parameters.[Empresa_itsi], Empresa_itsi)
        parametros.Add(_ItemProcSiIntegracao.Parameters.[NumProc_itsi], NumProc_itsi)
        parametros.Add(_ItemProcSiIntegracao.Parameters.[Obra_itsi], Obra_itsi)
        parametros.Add(_ItemProcSiIntegracao.Parameters.[InsumoProc_itsi], InsumoProc_itsi)
        parametros.Add(_ItemProcSiIntegracao.Parameters.[Item_itsi], Item_itsi)
        parametros.Add(_ItemProcSiIntegracao.Parameters.[Prod_itsi], Prod_itsi)
        parametros.Add(_ItemProcSiIntegracao.Parameters.[Contrato_itsi], Contrato_itsi)
        parametros.Add(_ItemProcSiIntegracao.Parameters.[Serv_itsi], Serv_itsi)
        parametros.Add(_ItemProcSiIntegracao.Parameters.[InsumoPL_itsi], InsumoPL_itsi)
        parametros.Add(_ItemProcSiIntegracao.Parameters.[PLMes_itsi], PLMes_itsi)
        ' The declaration prefix is built from the dictionary, so all ten entries are added first.
        Dim sqlDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' wherePK has not yet been assigned from GetWherePrimaryKey at this point. That happens on
        ' the next line, and the key condition is added as sql + wherePK inside the LoadFromSql
        ' call.
        Dim sql As String = sqlDeclaration + "SELECT " + "* FROM [" + Me.QuerySource + "] WHERE " + wherePK
        wherePK = MyBase.GetWherePrimaryKey
        Return MyBase.LoadFromSql(sql + wherePK, parametros, CommandTypeEnum.adCmdText)

    End Function

    Private _ItemProcSiIntegracaoColumnNames As ItemProcSiIntegracaoColumnNames

    ''' <summary>
    ''' Retorna uma classe usada para obtenção dos nomes correto das colunas 
    ''' associadas a tabela
    ''' </summary>
    Public Function ColumnNamesCOM() As ItemProcSiIntegracaoColumnNames
        ' One ItemProcSiIntegracaoColumnNames per entity, created on the first call and returned
        ' on every later one.
        If _ItemProcSiIntegracaoColumnNames Is Nothing Then
            _ItemProcSiIntegracaoColumnNames = New ItemProcSiIntegracaoColumnNames
        End If
        Return _ItemProcSiIntegracaoColumnNames
    End Function

    ''' <summary>
    ''' Reads and writes the current row through GetField, given this column's cached slot and its
    ''' name, and then calls GetShort or SetShort. Every typed property below follows this path with
    ''' its own type accessor. All of them are Overridable, and the string twins assign through
    ''' them.
    ''' </summary>
    Public Overridable Property [Empresa_itsi]() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_itsi, ColumnNames.[Empresa_itsi]))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_itsi, ColumnNames.[Empresa_itsi]), Value)
        End Set
    End Property

    Public Overridable Property [NumProc_itsi]() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_itsi, ColumnNames.[NumProc_itsi]))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_itsi, ColumnNames.[NumProc_itsi]), Value)
        End Set
    End Property

    Public Overridable Property [Obra_itsi]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_itsi, ColumnNames.[Obra_itsi]))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_itsi, ColumnNames.[Obra_itsi]), Value)
        End Set
    End Property

    Public Overridable Property [InsumoProc_itsi]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.InsumoProc_itsi, ColumnNames.[InsumoProc_itsi]))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.InsumoProc_itsi, ColumnNames.[InsumoProc_itsi]), Value)
        End Set
    End Property

    Public Overridable Property [Item_itsi]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_itsi, ColumnNames.[Item_itsi]))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_itsi, ColumnNames.[Item_itsi]), Value)
        End Set
    End Property

    Public Overridable Property [Prod_itsi]() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_itsi, ColumnNames.[Prod_itsi]))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Prod_itsi, ColumnNames.[Prod_itsi]), Value)
        End Set
    End Property

    Public Overridable Property [Contrato_itsi]() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_itsi, ColumnNames.[Contrato_itsi]))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_itsi, ColumnNames.[Contrato_itsi]), Value)
        End Set
    End Property

    Public Overridable Property [Serv_itsi]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Serv_itsi, ColumnNames.[Serv_itsi]))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Serv_itsi, ColumnNames.[Serv_itsi]), Value)
        End Set
    End Property

    Public Overridable Property [InsumoPL_itsi]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.InsumoPL_itsi, ColumnNames.[InsumoPL_itsi]))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.InsumoPL_itsi, ColumnNames.[InsumoPL_itsi]), Value)
        End Set
    End Property

    ''' <summary>
    ''' PLMes_itsi goes through GetDateTime and SetDateTime, matching its DateTime parameter type.
    ''' </summary>
    Public Overridable Property [PLMes_itsi]() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.PLMes_itsi, ColumnNames.[PLMes_itsi]))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.PLMes_itsi, ColumnNames.[PLMes_itsi]), Value)
        End Set
    End Property

    ''' <summary>
    ''' Qtde_itsi and Preco_itsi go through GetDouble and SetDouble, matching their double parameter
    ''' type.
    ''' </summary>
    Public Overridable Property [Qtde_itsi]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_itsi, ColumnNames.[Qtde_itsi]))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_itsi, ColumnNames.[Qtde_itsi]), Value)
        End Set
    End Property

    Public Overridable Property [Preco_itsi]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Preco_itsi, ColumnNames.[Preco_itsi]))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Preco_itsi, ColumnNames.[Preco_itsi]), Value)
        End Set
    End Property

    ''' <summary>
    ''' String twin of Empresa_itsi. A NULL column reads as String.Empty without going through
    ''' GetField. Setting String.Empty makes the column NULL and returns; any other text is
    ''' converted by SetShortAsString and stored through the typed property, so an override of
    ''' Empresa_itsi in a subclass also runs. The other eleven s_ properties follow this pattern
    ''' with their own converters.
    ''' </summary>
    Public Overridable Property [s_Empresa_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[Empresa_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_itsi, ColumnNames.[Empresa_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column to NULL.
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[Empresa_itsi])
                Return
            End If
            [Empresa_itsi] = MyBase.SetShortAsString(Value)
        End Set
    End Property

    Public Overridable Property [s_NumProc_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[NumProc_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_itsi, ColumnNames.[NumProc_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[NumProc_itsi])
                Return
            End If
            [NumProc_itsi] = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' For string columns, a NULL column and an empty string read the same, as String.Empty.
    ''' Writing String.Empty never stores an empty string; it stores NULL.
    ''' </summary>
    Public Overridable Property [s_Obra_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[Obra_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_itsi, ColumnNames.[Obra_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[Obra_itsi])
                Return
            End If
            [Obra_itsi] = MyBase.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property [s_InsumoProc_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[InsumoProc_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoProc_itsi, ColumnNames.[InsumoProc_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[InsumoProc_itsi])
                Return
            End If
            [InsumoProc_itsi] = MyBase.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property [s_Item_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[Item_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_itsi, ColumnNames.[Item_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[Item_itsi])
                Return
            End If
            [Item_itsi] = MyBase.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property [s_Prod_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[Prod_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_itsi, ColumnNames.[Prod_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[Prod_itsi])
                Return
            End If
            [Prod_itsi] = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property [s_Contrato_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[Contrato_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_itsi, ColumnNames.[Contrato_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[Contrato_itsi])
                Return
            End If
            [Contrato_itsi] = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property [s_Serv_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[Serv_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_itsi, ColumnNames.[Serv_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[Serv_itsi])
                Return
            End If
            [Serv_itsi] = MyBase.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property [s_InsumoPL_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[InsumoPL_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoPL_itsi, ColumnNames.[InsumoPL_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[InsumoPL_itsi])
                Return
            End If
            [InsumoPL_itsi] = MyBase.SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The date twin converts through GetDateTimeAsString and SetDateTimeAsString, and the base
    ''' class decides the text format.
    ''' </summary>
    Public Overridable Property [s_PLMes_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[PLMes_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.PLMes_itsi, ColumnNames.[PLMes_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[PLMes_itsi])
                Return
            End If
            [PLMes_itsi] = MyBase.SetDateTimeAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Double twin: the text is converted by SetDoubleAsString before it reaches Qtde_itsi.
    ''' </summary>
    Public Overridable Property [s_Qtde_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[Qtde_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_itsi, ColumnNames.[Qtde_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[Qtde_itsi])
                Return
            End If
            [Qtde_itsi] = MyBase.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property [s_Preco_itsi]() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.[Preco_itsi])) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_itsi, ColumnNames.[Preco_itsi]))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.[Preco_itsi])
                Return
            End If
            [Preco_itsi] = MyBase.SetDoubleAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Executa as VALIDACOES  no INSERT ou UPDATE 
    ''' </summary>
    ''' <param name="objItemProcSiIntegracaoInfo"></param>
    ''' <remarks></remarks>
    Private Sub ValidaDados(ByVal objItemProcSiIntegracaoInfo As ItemProcSiIntegracaoInfo)
        ' This is the only validation run for insert, update and the in-memory AddNew. The Catch
        ' rethrows with Throw, so the original exception and its stack reach the caller unchanged.
        Try
            ValidaDadosNotNull(objItemProcSiIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Contrato_itsi As Integer, ByVal Empresa_itsi As Short, ByVal InsumoPL_itsi As String, ByVal InsumoProc_itsi As String, ByVal Item_itsi As String, ByVal NumProc_itsi As Integer, ByVal Obra_itsi As String, ByVal PLMes_itsi As Date, ByVal Prod_itsi As Integer, ByVal Serv_itsi As String)

    End Sub

    ''' <summary>
    ''' Collects every string column that is Nothing into one comma-terminated list and throws a
    ''' single ExceptionValoresInvalidos with it. Example: if Obra_itsi and Serv_itsi are Nothing,
    ''' the second argument is Obra_itsi,Serv_itsi,. An empty string passes, since only Nothing is
    ''' checked, and the Short, Integer and Double members are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItemProcSiIntegracaoInfo As ItemProcSiIntegracaoInfo)

        Dim ColunasNull As String = ""
        Try
            If objItemProcSiIntegracaoInfo.Obra_itsi Is Nothing Then
                ColunasNull = ColunasNull & "Obra_itsi,"
            End If
            If objItemProcSiIntegracaoInfo.InsumoProc_itsi Is Nothing Then
                ColunasNull = ColunasNull & "InsumoProc_itsi,"
            End If
            If objItemProcSiIntegracaoInfo.Item_itsi Is Nothing Then
                ColunasNull = ColunasNull & "Item_itsi,"
            End If
            If objItemProcSiIntegracaoInfo.Serv_itsi Is Nothing Then
                ColunasNull = ColunasNull & "Serv_itsi,"
            End If
            If objItemProcSiIntegracaoInfo.InsumoPL_itsi Is Nothing Then
                ColunasNull = ColunasNull & "InsumoPL_itsi,"
            End If
            If objItemProcSiIntegracaoInfo.PLMes_itsi = "#12:00:00 AM#" Then
                ColunasNull = ColunasNull & "PLMes_itsi,"
            End If
            ' Throwing once, after all the checks, is what lets the message list more than one
            ' column.
            If ColunasNull <> "" Then
                Throw New ExceptionValoresInvalidos("", ColunasNull)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Funcao que adiciona um ItemProcSiIntegracao em memoria.
    ''' Deve ser usada junto com a funcao Insert.
    ''' </summary>
    ''' <param name="objItemProcSiIntegracaoInfo">Classe de informacoes</param>
    ''' <remarks></remarks>
    Public Overloads Sub AddNew(ByVal objItemProcSiIntegracaoInfo As ItemProcSiIntegracaoInfo)

        ' Behaves as an in-memory insert-or-update. When rows are loaded, FindByPrimaryKey looks
        ' for the info's key, and a new row is added only if the view ends at EOF; otherwise the
        ' found row is overwritten. With no rows loaded the search is skipped and a row is always
        ' added. All twelve columns, key included, are then copied through the typed properties.
        Try
            ValidaDados(objItemProcSiIntegracaoInfo)
            ' RowCount of zero skips FindByPrimaryKey, so an empty set goes straight to adding a
            ' row.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objItemProcSiIntegracaoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These assignments write to whichever row is current, either the new one or the one
            ' found, so they must follow the AddNew decision.
            Me.Empresa_itsi = objItemProcSiIntegracaoInfo.Empresa_itsi
            Me.NumProc_itsi = objItemProcSiIntegracaoInfo.NumProc_itsi
            Me.Obra_itsi = objItemProcSiIntegracaoInfo.Obra_itsi
            Me.InsumoProc_itsi = objItemProcSiIntegracaoInfo.InsumoProc_itsi
            Me.Item_itsi = objItemProcSiIntegracaoInfo.Item_itsi
            Me.Prod_itsi = objItemProcSiIntegracaoInfo.Prod_itsi
            Me.Contrato_itsi = objItemProcSiIntegracaoInfo.Contrato_itsi
            Me.Serv_itsi = objItemProcSiIntegracaoInfo.Serv_itsi
            Me.InsumoPL_itsi = objItemProcSiIntegracaoInfo.InsumoPL_itsi
            Me.PLMes_itsi = objItemProcSiIntegracaoInfo.PLMes_itsi
            Me.Qtde_itsi = objItemProcSiIntegracaoInfo.Qtde_itsi
            Me.Preco_itsi = objItemProcSiIntegracaoInfo.Preco_itsi

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub Insert(ByVal objItemProcSiIntegracaoInfo As ItemProcSiIntegracaoInfo)

        Try
            ' Validation runs first, so a string column left as Nothing stops the call before the
            ' base Insert is reached.
            ValidaDados(objItemProcSiIntegracaoInfo)
            MyBase.Insert(objItemProcSiIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objItemProcSiIntegracaoInfo As ItemProcSiIntegracaoInfo)

        Try
            ' Updates use the same order: ValidaDados first, then the base Alter with the same
            ' info object.
            ValidaDados(objItemProcSiIntegracaoInfo)
            MyBase.Alter(objItemProcSiIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Contrato_itsi As Integer, ByVal Empresa_itsi As Short, ByVal InsumoPL_itsi As String, ByVal InsumoProc_itsi As String, ByVal Item_itsi As String, ByVal NumProc_itsi As Integer, ByVal Obra_itsi As String, ByVal PLMes_itsi As Date, ByVal Prod_itsi As Integer, ByVal Serv_itsi As String)

        ' Builds an info object holding only the ten key values and passes it to the other
        ' overload. Qtde_itsi and Preco_itsi keep their default values; they are not among the key
        ' columns.
        Try
            ValidaDELETE(Contrato_itsi, Empresa_itsi, InsumoPL_itsi, InsumoProc_itsi, Item_itsi, NumProc_itsi, Obra_itsi, PLMes_itsi, Prod_itsi, Serv_itsi)
            Dim objItemProcSiIntegracaoInfo As New ItemProcSiIntegracaoInfo
            objItemProcSiIntegracaoInfo.Empresa_itsi = Empresa_itsi
            objItemProcSiIntegracaoInfo.NumProc_itsi = NumProc_itsi
            objItemProcSiIntegracaoInfo.Obra_itsi = Obra_itsi
            objItemProcSiIntegracaoInfo.InsumoProc_itsi = InsumoProc_itsi
            objItemProcSiIntegracaoInfo.Item_itsi = Item_itsi
            objItemProcSiIntegracaoInfo.Prod_itsi = Prod_itsi
            objItemProcSiIntegracaoInfo.Contrato_itsi = Contrato_itsi
            objItemProcSiIntegracaoInfo.Serv_itsi = Serv_itsi
            objItemProcSiIntegracaoInfo.InsumoPL_itsi = InsumoPL_itsi
            objItemProcSiIntegracaoInfo.PLMes_itsi = PLMes_itsi
            Me.Delete(objItemProcSiIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes in two stages. The base Delete receives the info object; then, if rows are loaded,
    ''' the matching in-memory row is removed as well. The current position and filter are saved
    ''' first because FindByPrimaryKey moves the view, and they are restored afterwards so the
    ''' caller's cursor and filter come back. The search uses a copy that holds only the ten key
    ''' values.
    ''' </summary>
    Public Sub Delete(ByVal objItemProcSiIntegracaoInfo As ItemProcSiIntegracaoInfo)

        Dim objItemProcSiIntegracao As New ItemProcSiIntegracao

        Try
            ValidaDELETE(objItemProcSiIntegracaoInfo.Contrato_itsi, objItemProcSiIntegracaoInfo.Empresa_itsi, objItemProcSiIntegracaoInfo.InsumoPL_itsi, objItemProcSiIntegracaoInfo.InsumoProc_itsi, objItemProcSiIntegracaoInfo.Item_itsi, objItemProcSiIntegracaoInfo.NumProc_itsi, objItemProcSiIntegracaoInfo.Obra_itsi, objItemProcSiIntegracaoInfo.PLMes_itsi, objItemProcSiIntegracaoInfo.Prod_itsi, objItemProcSiIntegracaoInfo.Serv_itsi)
            MyBase.Delete(objItemProcSiIntegracaoInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objItemProcSiIntegracaoInfoAux As New ItemProcSiIntegracaoInfo
                objItemProcSiIntegracaoInfoAux.Empresa_itsi = objItemProcSiIntegracaoInfo.Empresa_itsi
                objItemProcSiIntegracaoInfoAux.NumProc_itsi = objItemProcSiIntegracaoInfo.NumProc_itsi
                objItemProcSiIntegracaoInfoAux.Obra_itsi = objItemProcSiIntegracaoInfo.Obra_itsi
                objItemProcSiIntegracaoInfoAux.InsumoProc_itsi = objItemProcSiIntegracaoInfo.InsumoProc_itsi
                objItemProcSiIntegracaoInfoAux.Item_itsi = objItemProcSiIntegracaoInfo.Item_itsi
                objItemProcSiIntegracaoInfoAux.Prod_itsi = objItemProcSiIntegracaoInfo.Prod_itsi
                objItemProcSiIntegracaoInfoAux.Contrato_itsi = objItemProcSiIntegracaoInfo.Contrato_itsi
                objItemProcSiIntegracaoInfoAux.Serv_itsi = objItemProcSiIntegracaoInfo.Serv_itsi
                objItemProcSiIntegracaoInfoAux.InsumoPL_itsi = objItemProcSiIntegracaoInfo.InsumoPL_itsi
                objItemProcSiIntegracaoInfoAux.PLMes_itsi = objItemProcSiIntegracaoInfo.PLMes_itsi
                MyBase.FindByPrimaryKey(objItemProcSiIntegracaoInfoAux)
                ' Not being at EOF means a row with the same key was found. That row is removed
                ' from the view, and AcceptChanges is applied to the current row only.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies all twelve columns of the current row into a new info object that holds its own
    ''' values, so later cursor moves do not change it.
    ''' </summary>
    Public Function GetInfoData() As ItemProcSiIntegracaoInfo
        Dim objItemProcSiIntegracaoInfo As New ItemProcSiIntegracaoInfo
        ' Fields are copied only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise an info object holding only default values is
        ' returned.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            objItemProcSiIntegracaoInfo.Empresa_itsi = Me.Empresa_itsi
            objItemProcSiIntegracaoInfo.NumProc_itsi = Me.NumProc_itsi
            objItemProcSiIntegracaoInfo.Obra_itsi = Me.Obra_itsi
            objItemProcSiIntegracaoInfo.InsumoProc_itsi = Me.InsumoProc_itsi
            objItemProcSiIntegracaoInfo.Item_itsi = Me.Item_itsi
            objItemProcSiIntegracaoInfo.Prod_itsi = Me.Prod_itsi
            objItemProcSiIntegracaoInfo.Contrato_itsi = Me.Contrato_itsi
            objItemProcSiIntegracaoInfo.Serv_itsi = Me.Serv_itsi
            objItemProcSiIntegracaoInfo.InsumoPL_itsi = Me.InsumoPL_itsi
            objItemProcSiIntegracaoInfo.PLMes_itsi = Me.PLMes_itsi
            objItemProcSiIntegracaoInfo.Qtde_itsi = Me.Qtde_itsi
            objItemProcSiIntegracaoInfo.Preco_itsi = Me.Preco_itsi
        End If
        Return objItemProcSiIntegracaoInfo
    End Function

    ''' <summary>
    ''' COM-visible counterpart of ColumnNames. Each read-only property returns the matching
    ''' constant, so both classes always give the same names.
    ''' </summary>
    <ComClass()> _
    Public Class ItemProcSiIntegracaoColumnNames

        Public ReadOnly Property [Empresa_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[Empresa_itsi]
            End Get
        End Property

        Public ReadOnly Property [NumProc_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[NumProc_itsi]
            End Get
        End Property

        Public ReadOnly Property [Obra_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[Obra_itsi]
            End Get
        End Property

        Public ReadOnly Property [InsumoProc_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[InsumoProc_itsi]
            End Get
        End Property

        Public ReadOnly Property [Item_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[Item_itsi]
            End Get
        End Property

        Public ReadOnly Property [Prod_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[Prod_itsi]
            End Get
        End Property

        Public ReadOnly Property [Contrato_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[Contrato_itsi]
            End Get
        End Property

        Public ReadOnly Property [Serv_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[Serv_itsi]
            End Get
        End Property

        Public ReadOnly Property [InsumoPL_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[InsumoPL_itsi]
            End Get
        End Property

        Public ReadOnly Property [PLMes_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[PLMes_itsi]
            End Get
        End Property

        Public ReadOnly Property [Qtde_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[Qtde_itsi]
            End Get
        End Property

        Public ReadOnly Property [Preco_itsi]() As String
            Get
                Return _ItemProcSiIntegracao.ColumnNames.[Preco_itsi]
            End Get
        End Property

    End Class
End Class
