' Maps the ItensSimuladosServ table onto a row-set entity: typed properties read and write columns
' of the current row, and the Load methods fill the rows with SQL built around the table name held
' in QuerySource. Where, Aggregate and Joins hand out nested builder objects that register
' parameters on the base class's shared Query, and each caches what it hands out until reset.
' Insert, update and delete commands are assembled from the single Parameters factory, with the
' six key columns listed in one fixed order wherever keys appear. AddNew, Insert and Alter
' validate an Info object first, and Delete also removes the matching row from the loaded set.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB

Public MustInherit Class _ItensSimuladosServ
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name read by LoadAll, LoadByPrimaryKey, the insert and delete
        ' command builders and every Where registration, so it must be set before any of them
        ' runs; the constructor is the only place here that assigns it.
        Me.QuerySource = "ItensSimuladosServ"
    End Sub
        
#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this table: each column property yields a WhereParameter that is
    ''' already registered on the owning entity's Query under QuerySource, so the caller only has to
    ''' set its value before loading.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created lazily and then reused, so every tear-off property below reaches the same
        ''' WhereClause and through it the same entity Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every getter here builds and registers a
        ''' brand-new WhereParameter on each access; reading TearOff.Preco_SimServ twice therefore
        ''' adds two separate conditions on that column, which is how one column can carry more than
        ''' one filter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            ''' <summary>
            ''' Pairs the column-name constant with a fresh parameter from Parameters and
            ''' Operand.Equal, registers it against QuerySource, then returns it so the caller can
            ''' change its value or operand afterwards.
            ''' </summary>
            Public ReadOnly Property Empresa_SimServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_SimServ, Parameters.Empresa_SimServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cotacao_SimServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cotacao_SimServ, Parameters.Cotacao_SimServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSimu_SimServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSimu_SimServ, Parameters.NumSimu_SimServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_SimServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_SimServ, Parameters.Serv_SimServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_SimServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_SimServ, Parameters.CodForn_SimServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeSimu_SimServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeSimu_SimServ, Parameters.QtdeSimu_SimServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovado_SimServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovado_SimServ, Parameters.Aprovado_SimServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_SimServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_SimServ, Parameters.Preco_SimServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_simServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_simServ, Parameters.Contrato_simServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAditivo_simServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAditivo_simServ, Parameters.NumAditivo_simServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Condicao_SimServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Condicao_SimServ, Parameters.Condicao_SimServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Goes through TearOff only when nothing is cached, so reading Where.Empresa_SimServ twice
        ''' registers one condition and returns the same object both times; the cached field is
        ''' cleared only by WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_SimServ() As WhereParameter 
            Get
                If _Empresa_SimServ_W Is Nothing Then
                    _Empresa_SimServ_W = TearOff.Empresa_SimServ
                End If
                Return _Empresa_SimServ_W
            End Get
        End Property

        Public ReadOnly Property Cotacao_SimServ() As WhereParameter 
            Get
                If _Cotacao_SimServ_W Is Nothing Then
                    _Cotacao_SimServ_W = TearOff.Cotacao_SimServ
                End If
                Return _Cotacao_SimServ_W
            End Get
        End Property

        Public ReadOnly Property NumSimu_SimServ() As WhereParameter 
            Get
                If _NumSimu_SimServ_W Is Nothing Then
                    _NumSimu_SimServ_W = TearOff.NumSimu_SimServ
                End If
                Return _NumSimu_SimServ_W
            End Get
        End Property

        Public ReadOnly Property Serv_SimServ() As WhereParameter 
            Get
                If _Serv_SimServ_W Is Nothing Then
                    _Serv_SimServ_W = TearOff.Serv_SimServ
                End If
                Return _Serv_SimServ_W
            End Get
        End Property

        Public ReadOnly Property CodForn_SimServ() As WhereParameter 
            Get
                If _CodForn_SimServ_W Is Nothing Then
                    _CodForn_SimServ_W = TearOff.CodForn_SimServ
                End If
                Return _CodForn_SimServ_W
            End Get
        End Property

        Public ReadOnly Property QtdeSimu_SimServ() As WhereParameter 
            Get
                If _QtdeSimu_SimServ_W Is Nothing Then
                    _QtdeSimu_SimServ_W = TearOff.QtdeSimu_SimServ
                End If
                Return _QtdeSimu_SimServ_W
            End Get
        End Property

        Public ReadOnly Property Aprovado_SimServ() As WhereParameter 
            Get
                If _Aprovado_SimServ_W Is Nothing Then
                    _Aprovado_SimServ_W = TearOff.Aprovado_SimServ
                End If
                Return _Aprovado_SimServ_W
            End Get
        End Property

        Public ReadOnly Property Preco_SimServ() As WhereParameter 
            Get
                If _Preco_SimServ_W Is Nothing Then
                    _Preco_SimServ_W = TearOff.Preco_SimServ
                End If
                Return _Preco_SimServ_W
            End Get
        End Property

        Public ReadOnly Property Contrato_simServ() As WhereParameter 
            Get
                If _Contrato_simServ_W Is Nothing Then
                    _Contrato_simServ_W = TearOff.Contrato_simServ
                End If
                Return _Contrato_simServ_W
            End Get
        End Property

        Public ReadOnly Property NumAditivo_simServ() As WhereParameter 
            Get
                If _NumAditivo_simServ_W Is Nothing Then
                    _NumAditivo_simServ_W = TearOff.NumAditivo_simServ
                End If
                Return _NumAditivo_simServ_W
            End Get
        End Property

        Public ReadOnly Property Condicao_SimServ() As WhereParameter 
            Get
                If _Condicao_SimServ_W Is Nothing Then
                    _Condicao_SimServ_W = TearOff.Condicao_SimServ
                End If
                Return _Condicao_SimServ_W
            End Get
        End Property


        ''' <summary>
        ''' One cache slot per column, filled on first access by the matching property; Nothing
        ''' means no condition for that column has been handed out since the last reset.
        ''' </summary>
        Private _Empresa_SimServ_W As WhereParameter = Nothing
        Private _Cotacao_SimServ_W As WhereParameter = Nothing
        Private _NumSimu_SimServ_W As WhereParameter = Nothing
        Private _Serv_SimServ_W As WhereParameter = Nothing
        Private _CodForn_SimServ_W As WhereParameter = Nothing
        Private _QtdeSimu_SimServ_W As WhereParameter = Nothing
        Private _Aprovado_SimServ_W As WhereParameter = Nothing
        Private _Preco_SimServ_W As WhereParameter = Nothing
        Private _Contrato_simServ_W As WhereParameter = Nothing
        Private _NumAditivo_simServ_W As WhereParameter = Nothing
        Private _Condicao_SimServ_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached WhereParameter and then empties the Query's filters, so the next
        ''' access to any column property registers a new condition instead of returning one that
        ''' the Query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_SimServ_W = Nothing
            _Cotacao_SimServ_W = Nothing
            _NumSimu_SimServ_W = Nothing
            _Serv_SimServ_W = Nothing
            _CodForn_SimServ_W = Nothing
            _QtdeSimu_SimServ_W = Nothing
            _Aprovado_SimServ_W = Nothing
            _Preco_SimServ_W = Nothing
            _Contrato_simServ_W = Nothing
            _NumAditivo_simServ_W = Nothing
            _Condicao_SimServ_W = Nothing
                ' Flushing the Query without clearing the slots above would leave the cached
                ' properties returning parameters that are no longer registered, so both steps
                ' belong together.
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' The WhereClause is built once per entity and bound to Me, so all filters added through it
    ''' land on this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns: each property yields an AggregateParameter
    ''' registered through AddAggregateParameter, which takes no QuerySource argument, unlike the
    ''' where registration.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
	
            ''' <summary>
            ''' Each access builds and registers a new AggregateParameter from the column constant
            ''' and the Parameters factory; repeated reads through TearOff add repeated aggregate
            ''' entries.
            ''' </summary>
            Public ReadOnly Property Empresa_SimServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_SimServ, Parameters.Empresa_SimServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cotacao_SimServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cotacao_SimServ, Parameters.Cotacao_SimServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSimu_SimServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSimu_SimServ, Parameters.NumSimu_SimServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_SimServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_SimServ, Parameters.Serv_SimServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_SimServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_SimServ, Parameters.CodForn_SimServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeSimu_SimServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeSimu_SimServ, Parameters.QtdeSimu_SimServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovado_SimServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovado_SimServ, Parameters.Aprovado_SimServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_SimServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_SimServ, Parameters.Preco_SimServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_simServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_simServ, Parameters.Contrato_simServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAditivo_simServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAditivo_simServ, Parameters.NumAditivo_simServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Condicao_SimServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Condicao_SimServ, Parameters.Condicao_SimServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first tear-off result, so reading Aggregate.Empresa_SimServ more than once
        ''' registers a single aggregate for that column until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Empresa_SimServ() As AggregateParameter 
            Get
                If _Empresa_SimServ_W Is Nothing Then
                    _Empresa_SimServ_W = TearOff.Empresa_SimServ
                End If
                Return _Empresa_SimServ_W
            End Get
        End Property

        Public ReadOnly Property Cotacao_SimServ() As AggregateParameter 
            Get
                If _Cotacao_SimServ_W Is Nothing Then
                    _Cotacao_SimServ_W = TearOff.Cotacao_SimServ
                End If
                Return _Cotacao_SimServ_W
            End Get
        End Property

        Public ReadOnly Property NumSimu_SimServ() As AggregateParameter 
            Get
                If _NumSimu_SimServ_W Is Nothing Then
                    _NumSimu_SimServ_W = TearOff.NumSimu_SimServ
                End If
                Return _NumSimu_SimServ_W
            End Get
        End Property

        Public ReadOnly Property Serv_SimServ() As AggregateParameter 
            Get
                If _Serv_SimServ_W Is Nothing Then
                    _Serv_SimServ_W = TearOff.Serv_SimServ
                End If
                Return _Serv_SimServ_W
            End Get
        End Property

        Public ReadOnly Property CodForn_SimServ() As AggregateParameter 
            Get
                If _CodForn_SimServ_W Is Nothing Then
                    _CodForn_SimServ_W = TearOff.CodForn_SimServ
                End If
                Return _CodForn_SimServ_W
            End Get
        End Property

        Public ReadOnly Property QtdeSimu_SimServ() As AggregateParameter 
            Get
                If _QtdeSimu_SimServ_W Is Nothing Then
                    _QtdeSimu_SimServ_W = TearOff.QtdeSimu_SimServ
                End If
                Return _QtdeSimu_SimServ_W
            End Get
        End Property

        Public ReadOnly Property Aprovado_SimServ() As AggregateParameter 
            Get
                If _Aprovado_SimServ_W Is Nothing Then
                    _Aprovado_SimServ_W = TearOff.Aprovado_SimServ
                End If
                Return _Aprovado_SimServ_W
            End Get
        End Property

        Public ReadOnly Property Preco_SimServ() As AggregateParameter 
            Get
                If _Preco_SimServ_W Is Nothing Then
                    _Preco_SimServ_W = TearOff.Preco_SimServ
                End If
                Return _Preco_SimServ_W
            End Get
        End Property

        Public ReadOnly Property Contrato_simServ() As AggregateParameter 
            Get
                If _Contrato_simServ_W Is Nothing Then
                    _Contrato_simServ_W = TearOff.Contrato_simServ
                End If
                Return _Contrato_simServ_W
            End Get
        End Property

        Public ReadOnly Property NumAditivo_simServ() As AggregateParameter 
            Get
                If _NumAditivo_simServ_W Is Nothing Then
                    _NumAditivo_simServ_W = TearOff.NumAditivo_simServ
                End If
                Return _NumAditivo_simServ_W
            End Get
        End Property

        Public ReadOnly Property Condicao_SimServ() As AggregateParameter 
            Get
                If _Condicao_SimServ_W Is Nothing Then
                    _Condicao_SimServ_W = TearOff.Condicao_SimServ
                End If
                Return _Condicao_SimServ_W
            End Get
        End Property


        Private _Empresa_SimServ_W As AggregateParameter = Nothing
        Private _Cotacao_SimServ_W As AggregateParameter = Nothing
        Private _NumSimu_SimServ_W As AggregateParameter = Nothing
        Private _Serv_SimServ_W As AggregateParameter = Nothing
        Private _CodForn_SimServ_W As AggregateParameter = Nothing
        Private _QtdeSimu_SimServ_W As AggregateParameter = Nothing
        Private _Aprovado_SimServ_W As AggregateParameter = Nothing
        Private _Preco_SimServ_W As AggregateParameter = Nothing
        Private _Contrato_simServ_W As AggregateParameter = Nothing
        Private _NumAditivo_simServ_W As AggregateParameter = Nothing
        Private _Condicao_SimServ_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears all cached aggregate slots and then flushes the Query's aggregate list, keeping
        ''' the caches and the Query in step in the same way WhereClauseReset does for filters.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_SimServ_W = Nothing
        _Cotacao_SimServ_W = Nothing
        _NumSimu_SimServ_W = Nothing
        _Serv_SimServ_W = Nothing
        _CodForn_SimServ_W = Nothing
        _QtdeSimu_SimServ_W = Nothing
        _Aprovado_SimServ_W = Nothing
        _Preco_SimServ_W = Nothing
        _Contrato_simServ_W = Nothing
        _NumAditivo_simServ_W = Nothing
        _Condicao_SimServ_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily creates one AggregateClause per entity, bound to Me, so all aggregates go to this
    ''' entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' Starts a new empty row through the base class; the overload further down that takes an Info
    ''' object may instead reuse an existing row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters; the table name is concatenated without the
    ''' square brackets the other statements in this class put around it.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

    End Function

    ''' <summary>
    ''' Loads the single row whose six key columns match the arguments, returning whatever Boolean
    ''' LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodForn_SimServ As Int32, ByVal Condicao_SimServ As Byte, ByVal Cotacao_SimServ As Int32, ByVal Empresa_SimServ As Int16, ByVal NumSimu_SimServ As Int16, ByVal Serv_SimServ As String) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim where As String = ""

		' Keys are added in the same order as GetPrimaryKeyFields and GetDeleteCommand list them,
		' and each value is keyed by the parameter object produced by the Parameters factory.
		listaParametros.Add(Parameters.CodForn_SimServ,CodForn_SimServ)
		listaParametros.Add(Parameters.Condicao_SimServ,Condicao_SimServ)
		listaParametros.Add(Parameters.Cotacao_SimServ,Cotacao_SimServ)
		listaParametros.Add(Parameters.Empresa_SimServ,Empresa_SimServ)
		listaParametros.Add(Parameters.NumSimu_SimServ,NumSimu_SimServ)
		listaParametros.Add(Parameters.Serv_SimServ,Serv_SimServ)

        ' The helper turns the parameter list into text that is placed at the very start of the
        ' statement, ahead of the SELECT.
        Dim sqlParams As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' At this point where is still the empty string, so the statement ends with "WHERE " and
        ' nothing after it; the key condition is filled in only on the next line.
        sqlParams+="SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
        where = Me.GetWherePrimaryKey()

        ' The primary-key condition is appended here, giving the prefix text followed by SELECT *
        ' FROM [ItensSimuladosServ] WHERE and the condition returned by GetWherePrimaryKey, run
        ' with the same parameter list.
        Return MyBase.LoadFromSql(sqlParams + where, listaParametros)

    End Function

#Region "ColumnNames"
    ''' <summary>
    '''  This class represents the column name that are
    '''  assigned to a Where or Having clase because the table name
    '''  needed to fullQualify the column name
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class ColumnNames

        ''' <summary>
        ''' These constants equal the database column names and the literal strings passed to
        ''' GetField, IsColumnNull and SetColumnNull elsewhere in the class, so a renamed column
        ''' must be changed in all of those places.
        ''' </summary>
        Public Const Empresa_SimServ As String = "Empresa_SimServ" 
        Public Const Cotacao_SimServ As String = "Cotacao_SimServ" 
        Public Const NumSimu_SimServ As String = "NumSimu_SimServ" 
        Public Const Serv_SimServ As String = "Serv_SimServ" 
        Public Const CodForn_SimServ As String = "CodForn_SimServ" 
        Public Const QtdeSimu_SimServ As String = "QtdeSimu_SimServ" 
        Public Const Aprovado_SimServ As String = "Aprovado_SimServ" 
        Public Const Preco_SimServ As String = "Preco_SimServ" 
        Public Const Contrato_simServ As String = "Contrato_simServ" 
        Public Const NumAditivo_simServ As String = "NumAditivo_simServ" 
        Public Const Condicao_SimServ As String = "Condicao_SimServ" 

    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    '''  This class represents the paramers that are used in Where, Having and Aggregate clauses
    '''  
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class Parameters

        ''' <summary>
        ''' Nothing is cached here: each read calls CriaADODBAParameter again, so every command or
        ''' clause gets its own parameter object named after the column with an @ prefix.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_SimServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_SimServ",SqlDbType.SmallInt,0)
            End Get
        End Property

        Public Shared ReadOnly Property Cotacao_SimServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cotacao_SimServ",SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSimu_SimServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSimu_SimServ",SqlDbType.SmallInt,0)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_SimServ As UAUADODB.Parameter
            Get
                ' The only text column, and the only one given a nonzero size argument among the
                ' SqlDbType-typed parameters; it is also the one column ValidaDadosNotNull checks
                ' for Nothing.
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_SimServ",SqlDbType.VarChar,10)
            End Get
        End Property

        Public Shared ReadOnly Property CodForn_SimServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodForn_SimServ",SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeSimu_SimServ As UAUADODB.Parameter
            Get
                ' The two double columns pass an ADO DataTypeEnum value and two size arguments,
                ' while every other column passes a SqlDbType, so the helper is called through
                ' more than one signature.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeSimu_SimServ",DataTypeEnum.adDouble,18,6)
            End Get
        End Property

        Public Shared ReadOnly Property Aprovado_SimServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Aprovado_SimServ",SqlDbType.TinyInt,0)
            End Get
        End Property

        Public Shared ReadOnly Property Preco_SimServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Preco_SimServ",DataTypeEnum.adDouble,18,6)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_simServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_simServ",SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAditivo_simServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAditivo_simServ",SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property Condicao_SimServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Condicao_SimServ",SqlDbType.TinyInt,0)
            End Get
        End Property


    End Class
#End Region

    ''' <summary>
    ''' Exposes the same column names through instance properties for COM callers, since the nested
    ''' ColumnNames constants are marked not COM-visible.
    ''' </summary>
    <ComClass()>
    Public Class ItensSimuladosServColumnNames
        Public ReadOnly Property Empresa_SimServ As String
            Get
                Return ColumnNames.Empresa_SimServ
            End Get
        End Property
        Public ReadOnly Property Cotacao_SimServ As String
            Get
                Return ColumnNames.Cotacao_SimServ
            End Get
        End Property
        Public ReadOnly Property NumSimu_SimServ As String
            Get
                Return ColumnNames.NumSimu_SimServ
            End Get
        End Property
        Public ReadOnly Property Serv_SimServ As String
            Get
                Return ColumnNames.Serv_SimServ
            End Get
        End Property
        Public ReadOnly Property CodForn_SimServ As String
            Get
                Return ColumnNames.CodForn_SimServ
            End Get
        End Property
        Public ReadOnly Property QtdeSimu_SimServ As String
            Get
                Return ColumnNames.QtdeSimu_SimServ
            End Get
        End Property
        Public ReadOnly Property Aprovado_SimServ As String
            Get
                Return ColumnNames.Aprovado_SimServ
            End Get
        End Property
        Public ReadOnly Property Preco_SimServ As String
            Get
                Return ColumnNames.Preco_SimServ
            End Get
        End Property
        Public ReadOnly Property Contrato_simServ As String
            Get
                Return ColumnNames.Contrato_simServ
            End Get
        End Property
        Public ReadOnly Property NumAditivo_simServ As String
            Get
                Return ColumnNames.NumAditivo_simServ
            End Get
        End Property
        Public ReadOnly Property Condicao_SimServ As String
            Get
                Return ColumnNames.Condicao_SimServ
            End Get
        End Property
    End Class

    Public Function ColumnNamesCOM() As ItensSimuladosServColumnNames
        ' A Static local inside an instance method keeps one value per entity instance, so each
        ' entity builds its own ItensSimuladosServColumnNames the first time this is called and
        ' returns that same object afterwards.
        Static _ColumnNames As ItensSimuladosServColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New ItensSimuladosServColumnNames
        End If
        Return _ColumnNames
    End Function

    ''' <summary>
    ''' Holds one Field slot per column; each typed property passes its slot together with the
    ''' column name to GetField, so the pairing between slot and name must stay aligned.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_SimServ As UAUADODB.Field 
        Public Property Cotacao_SimServ As UAUADODB.Field 
        Public Property NumSimu_SimServ As UAUADODB.Field 
        Public Property Serv_SimServ As UAUADODB.Field 
        Public Property CodForn_SimServ As UAUADODB.Field 
        Public Property QtdeSimu_SimServ As UAUADODB.Field 
        Public Property Aprovado_SimServ As UAUADODB.Field 
        Public Property Preco_SimServ As UAUADODB.Field 
        Public Property Contrato_simServ As UAUADODB.Field 
        Public Property NumAditivo_simServ As UAUADODB.Field 
        Public Property Condicao_SimServ As UAUADODB.Field 

    End Class

    Private fields As MyFields = new MyFields()
    
	''' <summary>
	''' Reads and writes go through GetField with the column name and then the base class's typed
	''' accessors, so the value always comes from the current row of the loaded set.
	''' </summary>
	Public Overridable Property Empresa_SimServ() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_SimServ,"Empresa_SimServ"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_SimServ,"Empresa_SimServ"), Value)
        End Set
    End Property

    Public Overridable Property Cotacao_SimServ() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Cotacao_SimServ,"Cotacao_SimServ"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Cotacao_SimServ,"Cotacao_SimServ"), Value)
        End Set
    End Property

    Public Overridable Property NumSimu_SimServ() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumSimu_SimServ,"NumSimu_SimServ"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.NumSimu_SimServ,"NumSimu_SimServ"), Value)
        End Set
    End Property

    Public Overridable Property Serv_SimServ() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Serv_SimServ,"Serv_SimServ"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Serv_SimServ,"Serv_SimServ"), Value)
        End Set
    End Property

    Public Overridable Property CodForn_SimServ() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_SimServ,"CodForn_SimServ"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodForn_SimServ,"CodForn_SimServ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double-typed, matching the adDouble parameter; the string form s_QtdeSimu_SimServ converts
    ''' through GetDoubleAsString and SetDoubleAsString.
    ''' </summary>
    Public Overridable Property QtdeSimu_SimServ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QtdeSimu_SimServ,"QtdeSimu_SimServ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.QtdeSimu_SimServ,"QtdeSimu_SimServ"), Value)
        End Set
    End Property

    Public Overridable Property Aprovado_SimServ() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Aprovado_SimServ,"Aprovado_SimServ"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Aprovado_SimServ,"Aprovado_SimServ"), Value)
        End Set
    End Property

    Public Overridable Property Preco_SimServ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Preco_SimServ,"Preco_SimServ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Preco_SimServ,"Preco_SimServ"), Value)
        End Set
    End Property

    Public Overridable Property Contrato_simServ() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_simServ,"Contrato_simServ"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_simServ,"Contrato_simServ"), Value)
        End Set
    End Property

    Public Overridable Property NumAditivo_simServ() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumAditivo_simServ,"NumAditivo_simServ"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumAditivo_simServ,"NumAditivo_simServ"), Value)
        End Set
    End Property

    Public Overridable Property Condicao_SimServ() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Condicao_SimServ,"Condicao_SimServ"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Condicao_SimServ,"Condicao_SimServ"), Value)
        End Set
    End Property

	
	''' <summary>
	''' The s_ properties give a string view in which a database null and the empty string stand for
	''' each other: a null column reads back as String.Empty, and assigning String.Empty writes a
	''' null.
	''' </summary>
	Public Overridable Property s_Empresa_SimServ() As String
		Get
			Return If(MyBase.IsColumnNull("Empresa_SimServ"), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_SimServ,"Empresa_SimServ")))
		End Get
		Set(ByVal Value As String)
			' In Visual Basic an = comparison treats a Nothing string as equal to the empty
			' string, so assigning Nothing also nulls the column rather than attempting a
			' conversion.
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_SimServ")
			Else
				' A non-empty value is converted by SetShortAsString and stored through the typed
				' property, so any conversion failure is raised by that helper before the column
				' changes.
				Me.Empresa_SimServ = MyBase.SetShortAsString(Value)
			End If
		End Set
    End Property

    Public Overridable Property s_Cotacao_SimServ() As String
		Get
			' Checks IsColumnNull first, so the integer formatter is reached only when the column
			' holds a value.
			Return If(MyBase.IsColumnNull("Cotacao_SimServ"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Cotacao_SimServ,"Cotacao_SimServ")))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Cotacao_SimServ")
			Else
				Me.Cotacao_SimServ = MyBase.SetIntegerAsString(Value)
			End If
		End Set
    End Property

    Public Overridable Property s_NumSimu_SimServ() As String
		Get
			Return If(MyBase.IsColumnNull("NumSimu_SimServ"), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.NumSimu_SimServ,"NumSimu_SimServ")))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumSimu_SimServ")
			Else
				Me.NumSimu_SimServ = MyBase.SetShortAsString(Value)
			End If
		End Set
    End Property

    Public Overridable Property s_Serv_SimServ() As String
		Get
			' Even the text column goes through the null check, so a null Serv_SimServ reads as
			' String.Empty rather than Nothing.
			Return If(MyBase.IsColumnNull("Serv_SimServ"), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Serv_SimServ,"Serv_SimServ")))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Serv_SimServ")
			Else
				Me.Serv_SimServ = MyBase.SetStringAsString(Value)
			End If
		End Set
    End Property

    Public Overridable Property s_CodForn_SimServ() As String
		Get
			Return If(MyBase.IsColumnNull("CodForn_SimServ"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_SimServ,"CodForn_SimServ")))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodForn_SimServ")
			Else
				Me.CodForn_SimServ = MyBase.SetIntegerAsString(Value)
			End If
		End Set
    End Property

    Public Overridable Property s_QtdeSimu_SimServ() As String
		Get
			Return If(MyBase.IsColumnNull("QtdeSimu_SimServ"), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeSimu_SimServ,"QtdeSimu_SimServ")))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("QtdeSimu_SimServ")
			Else
				Me.QtdeSimu_SimServ = MyBase.SetDoubleAsString(Value)
			End If
		End Set
    End Property

    Public Overridable Property s_Aprovado_SimServ() As String
		Get
			Return If(MyBase.IsColumnNull("Aprovado_SimServ"), String.Empty, MyBase.GetByteAsString(MyBase.GetField(fields.Aprovado_SimServ,"Aprovado_SimServ")))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Aprovado_SimServ")
			Else
				Me.Aprovado_SimServ = MyBase.SetByteAsString(Value)
			End If
		End Set
    End Property

    Public Overridable Property s_Preco_SimServ() As String
		Get
			Return If(MyBase.IsColumnNull("Preco_SimServ"), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_SimServ,"Preco_SimServ")))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Preco_SimServ")
			Else
				Me.Preco_SimServ = MyBase.SetDoubleAsString(Value)
			End If
		End Set
    End Property

    Public Overridable Property s_Contrato_simServ() As String
		Get
			Return If(MyBase.IsColumnNull("Contrato_simServ"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_simServ,"Contrato_simServ")))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Contrato_simServ")
			Else
				Me.Contrato_simServ = MyBase.SetIntegerAsString(Value)
			End If
		End Set
    End Property

    Public Overridable Property s_NumAditivo_simServ() As String
		Get
			Return If(MyBase.IsColumnNull("NumAditivo_simServ"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAditivo_simServ,"NumAditivo_simServ")))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumAditivo_simServ")
			Else
				Me.NumAditivo_simServ = MyBase.SetIntegerAsString(Value)
			End If
		End Set
    End Property

    Public Overridable Property s_Condicao_SimServ() As String
		Get
			Return If(MyBase.IsColumnNull("Condicao_SimServ"), String.Empty, MyBase.GetByteAsString(MyBase.GetField(fields.Condicao_SimServ,"Condicao_SimServ")))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Condicao_SimServ")
			Else
				Me.Condicao_SimServ = MyBase.SetByteAsString(Value)
			End If
		End Set
    End Property


    ''' <summary>
    ''' Builds a positional INSERT: every parameter from CreateParameters contributes one bracketed
    ''' column name and one question-mark placeholder, so column and value positions line up by
    ''' order alone.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass() 
        Dim SqlString As StringBuilder = New StringBuilder()
        Dim SqlParam As StringBuilder = New StringBuilder()

        cmd.CommandType =  CommandTypeEnum.adCmdText

        ' Parameters are appended in the CreateParameters order, and the base class is expected to
        ' fill their values in that same order because the placeholders carry no names.
        CreateParameters(cmd)

        Dim param As UAUADODB.Parameter
        ' Each parameter name loses its @ prefix to become the column name; for example
        ' @Empresa_SimServ yields [Empresa_SimServ], and the placeholder list grows by one "?," on
        ' each pass.
        For Each param In cmd.Parameters
            SqlString.Append("[")
            SqlString.Append(param.Name.Replace("@", ""))
            SqlString.Append("],")
            SqlParam.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists, so two parameters give
        ' "[Empresa_SimServ],[Cotacao_SimServ]" and "?,?"; CreateParameters always appends eleven
        ' parameters, so neither list is ever empty when it is trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, _
            SqlString.ToString(0, SqlString.Length - 1), _
            SqlParam.ToString(0, SqlParam.Length - 1) _
        )

        Return cmd

    End Function
   
    ''' <summary>
    ''' Uses the same eleven parameters as the insert, and the base class builds the UPDATE text
    ''' from that collection, so its column order follows CreateParameters.
    ''' </summary>
    Protected overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass() 

        cmd.CommandType =  CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the six key parameters are appended, in the alphabetical key order also used by
    ''' GetPrimaryKeyFields and LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim SqlString As StringBuilder = new StringBuilder()

        Dim cmd As Command = New CommandClass() 

        cmd.CommandType =  CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.CodForn_SimServ)
		cmd.Parameters.Append(Parameters.Condicao_SimServ)
		cmd.Parameters.Append(Parameters.Cotacao_SimServ)
		cmd.Parameters.Append(Parameters.Empresa_SimServ)
		cmd.Parameters.Append(Parameters.NumSimu_SimServ)
		cmd.Parameters.Append(Parameters.Serv_SimServ)

        ' The text produced from the command's parameters forms the start of CommandText, and the
        ' DELETE is appended after it on the next line.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The key condition comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses,
        ' so both statements select rows the same way.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Defines the column order shared by the insert and update commands; adding or moving a column
    ''' here changes both the INSERT column list and the placeholder positions.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

       cmd.Parameters.Append(Parameters.Empresa_SimServ)
       cmd.Parameters.Append(Parameters.Cotacao_SimServ)
       cmd.Parameters.Append(Parameters.NumSimu_SimServ)
       cmd.Parameters.Append(Parameters.Serv_SimServ)
       cmd.Parameters.Append(Parameters.CodForn_SimServ)
       cmd.Parameters.Append(Parameters.QtdeSimu_SimServ)
       cmd.Parameters.Append(Parameters.Aprovado_SimServ)
       cmd.Parameters.Append(Parameters.Preco_SimServ)
       cmd.Parameters.Append(Parameters.Contrato_simServ)
       cmd.Parameters.Append(Parameters.NumAditivo_simServ)
       cmd.Parameters.Append(Parameters.Condicao_SimServ)

    End Sub


    ''' <summary>
    ''' Lists the six key columns in the order also used by LoadByPrimaryKey, GetDeleteCommand and
    ''' both Delete methods, so a key change has to be repeated in each of those lists.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim arrayColNames As String() = {"CodForn_SimServ","Condicao_SimServ","Cotacao_SimServ","Empresa_SimServ","NumSimu_SimServ","Serv_SimServ"}

        Return arrayColNames
    End Function

    ''' -- Função que posiciona o cursor no registro desejado
    Public Sub Item(ByVal Index As Integer)

        ' Moves the cursor to the zero-based row Index, clamping the ends: an Index at or past
        ' RowCount lands on the last row, zero or below lands on the first, and anything else
        ' rewinds and steps forward Index times; with RowCount 5, Index 3 makes three moves to the
        ' fourth row and Index 9 makes four moves to the fifth.
        Dim i As Integer

        'Se o valor passado for maior que o número de registros do Recordset
        If Index >= Me.RowCount Then

            'Volta o cursor para o primeiro registro
            Me.Rewind()

            'Avança o cursor até o último registro
            For i = 0 To RowCount - 2
                ' This loop makes RowCount - 1 moves starting from the first row.
                Me.MoveNext()
            Next

            ' Returning here skips the general path; with RowCount 0 and Index 0 this branch still
            ' runs, rewinds, and the loop from 0 to -2 makes no moves.
            Exit Sub        'Sai da rotina para evitar erros

        End If

        'Se o valor do índice for menor ou igual zero
        If Index <= 0 Then

            'Se o valor passado for menor que zero, leva o cursor ao recordset
            '-- para o primeiro registro
            Me.Rewind()

            '-- Sai da rotina para evitar erros
            Exit Sub

        End If

        'Primeiramente volta o cursor para o primeiro registro
        Me.Rewind()

        'Então avança o cursor até o desejado
        For i = 0 To Index - 1
            ' Each pass advances one row from the first, so after the loop the cursor has moved
            ' exactly Index rows.
            Me.MoveNext()

        Next i

    End Sub    

#Region "Hierarquical Properties"    
#Region "Joins"
    ''' <summary>
    ''' Wraps one JoinParameter, the join to this table under some alias, and exposes one property
    ''' per column that finds or adds an equality join condition on that column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is handed the JoinParameter itself rather than this clause, so its
        ''' conditions are stored in the JoinParameter's dictionary and outlive this wrapper object.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result through the JoinParameter;
        ''' ClearResultColumn below undoes every such addition at once.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName as String)
             _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub


	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and all cached column slots together, so no
        ''' cached property keeps returning a condition that has already been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
               _joinparameter.JoinConditions.Clear()
               _Empresa_SimServ_J = Nothing
               _Cotacao_SimServ_J = Nothing
               _NumSimu_SimServ_J = Nothing
               _Serv_SimServ_J = Nothing
               _CodForn_SimServ_J = Nothing
               _QtdeSimu_SimServ_J = Nothing
               _Aprovado_SimServ_J = Nothing
               _Preco_SimServ_J = Nothing
               _Contrato_simServ_J = Nothing
               _NumAditivo_simServ_J = Nothing
               _Condicao_SimServ_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a join condition keyed by a column name: with no FromJoinClause the key
        ''' is the bare column name, otherwise it is qualified with the other join's alias.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause as JoinClause ,ColumnParameter as UAUADODB.Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim whereColumnName As String
			If FromJoinClause is Nothing Then
				whereColumnName = ColumnParameter.Name.Replace("@","")
			Else
				' For a FromJoinClause whose alias is S and the parameter @Preco_SimServ this
				' produces [S].[Preco_SimServ], the @ being stripped just as in the insert
				' builder.
				whereColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If
            Dim where As JoinCondition 
            ' An existing condition under the same name is returned as it is, so the Operand
            ' passed on a repeat call is not applied to it; a new condition is created only when
            ' the name is absent.
            If _joinparameter.JoinConditions.ContainsKey(whereColumnName) Then
                where = _joinparameter.JoinConditions(whereColumnName)
            Else    
                where = New JoinCondition(whereColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(where)
            End If
            Return where
        End Function

        ''' <summary>
        ''' Cached per JoinClause object; because JoinsProxy builds a new JoinClause on every
        ''' lookup, this cache only spans reads made through one wrapper, while the dictionary
        ''' lookup in the tear-off keeps the condition itself shared.
        ''' </summary>
        Public ReadOnly Property Empresa_SimServ() As JoinCondition
            Get
                If _Empresa_SimServ_J Is Nothing Then
                    _Empresa_SimServ_J = TearOff.Empresa_SimServ
                End If
                Return _Empresa_SimServ_J
            End Get
        End Property

        Public ReadOnly Property Cotacao_SimServ() As JoinCondition
            Get
                If _Cotacao_SimServ_J Is Nothing Then
                    _Cotacao_SimServ_J = TearOff.Cotacao_SimServ
                End If
                Return _Cotacao_SimServ_J
            End Get
        End Property

        Public ReadOnly Property NumSimu_SimServ() As JoinCondition
            Get
                If _NumSimu_SimServ_J Is Nothing Then
                    _NumSimu_SimServ_J = TearOff.NumSimu_SimServ
                End If
                Return _NumSimu_SimServ_J
            End Get
        End Property

        Public ReadOnly Property Serv_SimServ() As JoinCondition
            Get
                If _Serv_SimServ_J Is Nothing Then
                    _Serv_SimServ_J = TearOff.Serv_SimServ
                End If
                Return _Serv_SimServ_J
            End Get
        End Property

        Public ReadOnly Property CodForn_SimServ() As JoinCondition
            Get
                If _CodForn_SimServ_J Is Nothing Then
                    _CodForn_SimServ_J = TearOff.CodForn_SimServ
                End If
                Return _CodForn_SimServ_J
            End Get
        End Property

        Public ReadOnly Property QtdeSimu_SimServ() As JoinCondition
            Get
                If _QtdeSimu_SimServ_J Is Nothing Then
                    _QtdeSimu_SimServ_J = TearOff.QtdeSimu_SimServ
                End If
                Return _QtdeSimu_SimServ_J
            End Get
        End Property

        Public ReadOnly Property Aprovado_SimServ() As JoinCondition
            Get
                If _Aprovado_SimServ_J Is Nothing Then
                    _Aprovado_SimServ_J = TearOff.Aprovado_SimServ
                End If
                Return _Aprovado_SimServ_J
            End Get
        End Property

        Public ReadOnly Property Preco_SimServ() As JoinCondition
            Get
                If _Preco_SimServ_J Is Nothing Then
                    _Preco_SimServ_J = TearOff.Preco_SimServ
                End If
                Return _Preco_SimServ_J
            End Get
        End Property

        Public ReadOnly Property Contrato_simServ() As JoinCondition
            Get
                If _Contrato_simServ_J Is Nothing Then
                    _Contrato_simServ_J = TearOff.Contrato_simServ
                End If
                Return _Contrato_simServ_J
            End Get
        End Property

        Public ReadOnly Property NumAditivo_simServ() As JoinCondition
            Get
                If _NumAditivo_simServ_J Is Nothing Then
                    _NumAditivo_simServ_J = TearOff.NumAditivo_simServ
                End If
                Return _NumAditivo_simServ_J
            End Get
        End Property

        Public ReadOnly Property Condicao_SimServ() As JoinCondition
            Get
                If _Condicao_SimServ_J Is Nothing Then
                    _Condicao_SimServ_J = TearOff.Condicao_SimServ
                End If
                Return _Condicao_SimServ_J
            End Get
        End Property


        Private _Empresa_SimServ_J As JoinCondition = Nothing
        Private _Cotacao_SimServ_J As JoinCondition = Nothing
        Private _NumSimu_SimServ_J As JoinCondition = Nothing
        Private _Serv_SimServ_J As JoinCondition = Nothing
        Private _CodForn_SimServ_J As JoinCondition = Nothing
        Private _QtdeSimu_SimServ_J As JoinCondition = Nothing
        Private _Aprovado_SimServ_J As JoinCondition = Nothing
        Private _Preco_SimServ_J As JoinCondition = Nothing
        Private _Contrato_simServ_J As JoinCondition = Nothing
        Private _NumAditivo_simServ_J As JoinCondition = Nothing
        Private _Condicao_SimServ_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        
        <System.Runtime.InteropServices.ComVisible(false)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks the column up in the JoinParameter's conditions first, so repeated reads, even
            ''' through different JoinClause wrappers, return the condition already registered
            ''' instead of adding a duplicate.
            ''' </summary>
            Public ReadOnly Property Empresa_SimServ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_SimServ) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_SimServ)
                    Else 
                        ' Tear-off conditions pass the table name as their last argument, whereas
                        ' AddJoinCondition passes Nothing there; both use the bare column name
                        ' when no alias is involved, so they look up the same dictionary entry.
                        where = New JoinCondition(ColumnNames.Empresa_SimServ, Parameters.Empresa_SimServ, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosServ") 
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cotacao_SimServ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cotacao_SimServ) Then
                        where = Me._clause.JoinConditions(ColumnNames.Cotacao_SimServ)
                    Else 
                        where = New JoinCondition(ColumnNames.Cotacao_SimServ, Parameters.Cotacao_SimServ, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosServ") 
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSimu_SimServ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSimu_SimServ) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumSimu_SimServ)
                    Else 
                        where = New JoinCondition(ColumnNames.NumSimu_SimServ, Parameters.NumSimu_SimServ, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosServ") 
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_SimServ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_SimServ) Then
                        where = Me._clause.JoinConditions(ColumnNames.Serv_SimServ)
                    Else 
                        where = New JoinCondition(ColumnNames.Serv_SimServ, Parameters.Serv_SimServ, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosServ") 
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_SimServ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_SimServ) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodForn_SimServ)
                    Else 
                        where = New JoinCondition(ColumnNames.CodForn_SimServ, Parameters.CodForn_SimServ, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosServ") 
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeSimu_SimServ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeSimu_SimServ) Then
                        where = Me._clause.JoinConditions(ColumnNames.QtdeSimu_SimServ)
                    Else 
                        where = New JoinCondition(ColumnNames.QtdeSimu_SimServ, Parameters.QtdeSimu_SimServ, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosServ") 
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovado_SimServ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Aprovado_SimServ) Then
                        where = Me._clause.JoinConditions(ColumnNames.Aprovado_SimServ)
                    Else 
                        where = New JoinCondition(ColumnNames.Aprovado_SimServ, Parameters.Aprovado_SimServ, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosServ") 
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_SimServ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Preco_SimServ) Then
                        where = Me._clause.JoinConditions(ColumnNames.Preco_SimServ)
                    Else 
                        where = New JoinCondition(ColumnNames.Preco_SimServ, Parameters.Preco_SimServ, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosServ") 
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_simServ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_simServ) Then
                        where = Me._clause.JoinConditions(ColumnNames.Contrato_simServ)
                    Else 
                        where = New JoinCondition(ColumnNames.Contrato_simServ, Parameters.Contrato_simServ, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosServ") 
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAditivo_simServ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAditivo_simServ) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumAditivo_simServ)
                    Else 
                        where = New JoinCondition(ColumnNames.NumAditivo_simServ, Parameters.NumAditivo_simServ, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosServ") 
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Condicao_SimServ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Condicao_SimServ) Then
                        where = Me._clause.JoinConditions(ColumnNames.Condicao_SimServ)
                    Else 
                        where = New JoinCondition(ColumnNames.Condicao_SimServ, Parameters.Condicao_SimServ, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosServ") 
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    
    End Class	
    
    ''' <summary>
    ''' Extends the base join list so that indexing by alias returns a JoinClause wrapper, or
    ''' Nothing when no join with that alias exists.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                if MyBase.Contains(JoinedAlias) then
                    ' A new JoinClause is built on every lookup; state kept in the JoinParameter
                    ' survives between lookups, but the wrapper's own cached fields do not.
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                else
                    Return Nothing
                end if
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Creates the proxy on first use and hands it to the Query at that moment, so every later read
    ''' returns the same list the Query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                ' SetJoins is called only when the proxy is created, which keeps the Query and
                ' this property pointing at one list.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
    
#End Region	

#End Region	

    ''' <summary>
    ''' Runs the not-null checks; the Catch uses Throw without an operand, which rethrows the same
    ''' exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objItensSimuladosServInfo As ItensSimuladosServInfo)

        Try
            ValidaDadosNotNull(objItensSimuladosServInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(CodForn_SimServ As Int32,Condicao_SimServ As Byte,Cotacao_SimServ As Int32,Empresa_SimServ As Int16,NumSimu_SimServ As Int16,Serv_SimServ As String)

        Try

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are missing into one comma-terminated list and
    ''' throws once, so a single exception can report several fields.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objItensSimuladosServInfo As ItensSimuladosServInfo)

        Dim MSG As String = ""

        Try

            ' Serv_SimServ is the only field tested; when it is Nothing the list becomes
            ' "Serv_SimServ,", trailing comma included.
            If objItensSimuladosServInfo.Serv_SimServ Is Nothing Then
                MSG += "Serv_SimServ,"
            End If

            If Not MSG = "" Then
                ' The list is passed as the second argument and an empty string as the first; with
                ' nothing missing MSG stays empty and no exception is raised.
                Throw New ExceptionValoresInvalidos("", MSG)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Adds or overwrites a row in the loaded set from an Info object: when rows are loaded it
    ''' first searches them by primary key and reuses a match, adding a new row only when none is
    ''' found.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensSimuladosServInfo As ItensSimuladosServInfo)

        Try

            ValidaDados(objItensSimuladosServInfo)

            ' With no rows loaded the search is skipped and a new row is always added.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objItensSimuladosServInfo)

                ' EOF after the search is treated as no match; otherwise the cursor stays on the
                ' matching row, which is then overwritten field by field.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Key and non-nullable columns are copied without a null check, while the four columns
            ' tested below are copied as null when the Info marks them null.
            Me.Empresa_SimServ = objItensSimuladosServInfo.Empresa_SimServ

            Me.Cotacao_SimServ = objItensSimuladosServInfo.Cotacao_SimServ

            Me.NumSimu_SimServ = objItensSimuladosServInfo.NumSimu_SimServ

            Me.Serv_SimServ = objItensSimuladosServInfo.Serv_SimServ

            Me.CodForn_SimServ = objItensSimuladosServInfo.CodForn_SimServ

            ' The column name for the null test comes from the Info object's own ColumnNames, so
            ' the Info must name its columns exactly as this table does.
            If objItensSimuladosServInfo.IsColumnNull(objItensSimuladosServInfo.ColumnNames().QtdeSimu_SimServ) Then
                MyBase.SetColumnNull(objItensSimuladosServInfo.ColumnNames().QtdeSimu_SimServ)
            Else
                Me.QtdeSimu_SimServ = objItensSimuladosServInfo.QtdeSimu_SimServ
            End If

            Me.Aprovado_SimServ = objItensSimuladosServInfo.Aprovado_SimServ

            If objItensSimuladosServInfo.IsColumnNull(objItensSimuladosServInfo.ColumnNames().Preco_SimServ) Then
                MyBase.SetColumnNull(objItensSimuladosServInfo.ColumnNames().Preco_SimServ)
            Else
                Me.Preco_SimServ = objItensSimuladosServInfo.Preco_SimServ
            End If

            If objItensSimuladosServInfo.IsColumnNull(objItensSimuladosServInfo.ColumnNames().Contrato_simServ) Then
                MyBase.SetColumnNull(objItensSimuladosServInfo.ColumnNames().Contrato_simServ)
            Else
                Me.Contrato_simServ = objItensSimuladosServInfo.Contrato_simServ
            End If

            If objItensSimuladosServInfo.IsColumnNull(objItensSimuladosServInfo.ColumnNames().NumAditivo_simServ) Then
                MyBase.SetColumnNull(objItensSimuladosServInfo.ColumnNames().NumAditivo_simServ)
            Else
                Me.NumAditivo_simServ = objItensSimuladosServInfo.NumAditivo_simServ
            End If

            Me.Condicao_SimServ = objItensSimuladosServInfo.Condicao_SimServ

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the Info, then leaves the database insert to the base class; failures from either
    ''' step propagate unchanged.
    ''' </summary>
    Public Sub Insert(ByVal objItensSimuladosServInfo As ItensSimuladosServInfo)

        Try

            ValidaDados(objItensSimuladosServInfo)

            MyBase.Insert(objItensSimuladosServInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as Insert: validation first, then the base class's update from the Info values.
    ''' </summary>
    Public Sub Alter(ByVal objItensSimuladosServInfo As ItensSimuladosServInfo)

        Try

            ValidaDados(objItensSimuladosServInfo)

            MyBase.Alter(objItensSimuladosServInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Convenience overload that packs the six key values into a fresh Info object and forwards it
    ''' to the Info-based Delete; only key fields are set on that object.
    ''' </summary>
    Public Sub Delete(ByVal CodForn_SimServ As Int32,ByVal Condicao_SimServ As Byte,ByVal Cotacao_SimServ As Int32,ByVal Empresa_SimServ As Int16,ByVal NumSimu_SimServ As Int16,ByVal Serv_SimServ As String)

        Try

            ValidaDELETE(CodForn_SimServ,Condicao_SimServ,Cotacao_SimServ,Empresa_SimServ,NumSimu_SimServ,Serv_SimServ)

            Dim objItensSimuladosServInfo As ItensSimuladosServInfo = new ItensSimuladosServInfo()
            objItensSimuladosServInfo.CodForn_SimServ = CodForn_SimServ
            objItensSimuladosServInfo.Condicao_SimServ = Condicao_SimServ
            objItensSimuladosServInfo.Cotacao_SimServ = Cotacao_SimServ
            objItensSimuladosServInfo.Empresa_SimServ = Empresa_SimServ
            objItensSimuladosServInfo.NumSimu_SimServ = NumSimu_SimServ
            objItensSimuladosServInfo.Serv_SimServ = Serv_SimServ
            
            Delete(objItensSimuladosServInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class and then, when rows are loaded,
    ''' removes the matching row from the loaded set so it reflects the delete.
    ''' </summary>
    Public Sub Delete(objItensSimuladosServInfo As ItensSimuladosServInfo)

        Dim objItensSimuladosServ As ItensSimuladosServ = new ItensSimuladosServ()

        Try

            ValidaDELETE(objItensSimuladosServInfo.CodForn_SimServ,objItensSimuladosServInfo.Condicao_SimServ,objItensSimuladosServInfo.Cotacao_SimServ,objItensSimuladosServInfo.Empresa_SimServ,objItensSimuladosServInfo.NumSimu_SimServ,objItensSimuladosServInfo.Serv_SimServ)

            ' The database delete runs first; if it throws, the loaded set is left untouched
            ' because the exception leaves the method before the block below.
            MyBase.Delete(objItensSimuladosServInfo)

            ' With nothing loaded there is no row to remove, so the search and the position save
            ' and restore are skipped.
            If Not Me.RowCount = 0 Then
                ' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor;
                ' RestaurarPosicaoFiltro below puts them back.
                Me.ArmazenarPosicaoEFiltro()

                Dim objRegistroAnexado As ItensSimuladosServInfo = new ItensSimuladosServInfo()
                objRegistroAnexado.CodForn_SimServ = objItensSimuladosServInfo.CodForn_SimServ
                objRegistroAnexado.Condicao_SimServ = objItensSimuladosServInfo.Condicao_SimServ
                objRegistroAnexado.Cotacao_SimServ = objItensSimuladosServInfo.Cotacao_SimServ
                objRegistroAnexado.Empresa_SimServ = objItensSimuladosServInfo.Empresa_SimServ
                objRegistroAnexado.NumSimu_SimServ = objItensSimuladosServInfo.NumSimu_SimServ
                objRegistroAnexado.Serv_SimServ = objItensSimuladosServInfo.Serv_SimServ

                ' The search uses a separate Info that carries only the six key fields copied from
                ' the argument.
                MyBase.FindByPrimaryKey(objRegistroAnexado)

                If Not Me.DefaultView.EOF Then
                    ' Removes only the current row and then accepts that change, so the loaded set
                    ' drops the row without recording a pending delete.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a match was found, so the caller's position and filter are
                ' restored in both cases.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. With no current row (BOF or EOF) the copy is skipped
    ''' and an Info with every field at its default is returned.
    ''' </summary>
    Public Function GetInfoData() As ItensSimuladosServInfo

        Dim objItensSimuladosServInfo As ItensSimuladosServInfo = new ItensSimuladosServInfo()

        ' Fields are copied only when the cursor sits on a real row, that is, neither EOF nor BOF.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            objItensSimuladosServInfo.Empresa_SimServ = Me.Empresa_SimServ
            objItensSimuladosServInfo.Cotacao_SimServ = Me.Cotacao_SimServ
            objItensSimuladosServInfo.NumSimu_SimServ = Me.NumSimu_SimServ
            objItensSimuladosServInfo.Serv_SimServ = Me.Serv_SimServ
            objItensSimuladosServInfo.CodForn_SimServ = Me.CodForn_SimServ

            ' Nullable columns are copied only when they hold a value, so a null in the row leaves
            ' the Info field at its default; the same four columns are the ones tested for null in
            ' AddNew.
            If Not MyBase.IsColumnNull("QtdeSimu_SimServ") Then
                objItensSimuladosServInfo.QtdeSimu_SimServ = Me.QtdeSimu_SimServ
            End If


            objItensSimuladosServInfo.Aprovado_SimServ = Me.Aprovado_SimServ

            If Not MyBase.IsColumnNull("Preco_SimServ") Then
                objItensSimuladosServInfo.Preco_SimServ = Me.Preco_SimServ
            End If

            If Not MyBase.IsColumnNull("Contrato_simServ") Then
                objItensSimuladosServInfo.Contrato_simServ = Me.Contrato_simServ
            End If

            If Not MyBase.IsColumnNull("NumAditivo_simServ") Then
                objItensSimuladosServInfo.NumAditivo_simServ = Me.NumAditivo_simServ
            End If

            objItensSimuladosServInfo.Condicao_SimServ = Me.Condicao_SimServ

        End If

        Return objItensSimuladosServInfo

    End Function    

End Class
