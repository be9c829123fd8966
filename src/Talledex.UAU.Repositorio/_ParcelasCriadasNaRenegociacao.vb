' Maps rows of the ParcelasCriadasNaRenegociacao table onto typed properties of a SqlClientEntity,
' and lets callers shape queries through nested clause objects. Where, Aggregate and Joins hand
' out column-named parameters. Each parameter registers itself on the base Query when first read
' and stays cached until a reset. AddNew, Insert and Alter check two required columns, then copy
' an info object into the current row or pass it to the base class. Delete removes the database
' row and its loaded copy. Insert, update and delete run as ADODB text commands built from the
' Parameters factory, with Num_pcr as the only key and identity column.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so it is used through a derived type. Delete creates a
''' ParcelasCriadasNaRenegociacao, and the COM column-name wrapper reads
''' ParcelasCriadasNaRenegociacao.ColumnNames, which is the inherited ColumnNames class below. The
''' SQL text and Where filters built here name the table held in QuerySource, which the constructor
''' near the end sets.
''' </summary>
Public MustInherit Class _ParcelasCriadasNaRenegociacao
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the owning entity's query. Each column property goes through
    ''' TearOff once and caches the result. Reading Where.Obra_pcr twice therefore changes one
    ''' filter instead of adding a second, and that cache lasts until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that both this class and its tear-off can reach entity.Query and
        ''' entity.QuerySource; every filter created later is added to that query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and reused afterwards. The tear-off itself keeps no cache, so it
        ''' is the path for adding several filters on the same column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each property here creates a fresh WhereParameter and appends it to the query on every
        ''' read. For example, reading TearOff.NumParc_pcr twice registers two separate NumParc_pcr
        ''' conditions, each with its own value and operand. The cached properties of WhereClause
        ''' register only one per column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The nested class reaches the private _entity field of WhereClause through this
            ''' reference, which VB allows because the class is declared inside WhereClause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            ''' <summary>
            ''' Pairs the column name with the BigInt parameter from Parameters.Num_pcr and starts
            ''' with Operand.Equal. The parameter is registered before it is returned, so merely
            ''' reading the property adds the filter even if the caller never sets a value on it.
            ''' </summary>
            Public ReadOnly Property Num_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pcr, Parameters.Num_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pcr, Parameters.Empresa_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as Num_pcr. The parameter here is a VarChar of size 5 from
            ''' Parameters.Obra_pcr, while Tipo_pcr and TipoOrigem_pcr use size 3.
            ''' </summary>
            Public ReadOnly Property Obra_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pcr, Parameters.Obra_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_pcr, Parameters.NumVend_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_pcr, Parameters.Tipo_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_pcr, Parameters.NumParc_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_pcr, Parameters.NumParcGer_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_pcr, Parameters.NumVhist_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern again. The three Origem columns are the ones AddNew and GetInfoData
            ''' treat as nullable, but building a filter gives them no special handling.
            ''' </summary>
            Public ReadOnly Property TipoOrigem_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOrigem_pcr, Parameters.TipoOrigem_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcOrigem_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcOrigem_pcr, Parameters.NumParcOrigem_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGerOrigem_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGerOrigem_pcr, Parameters.NumParcGerOrigem_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used only to reach _clause._entity.Query and
            ''' _clause._entity.QuerySource.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The first read calls TearOff.Num_pcr, which registers the filter on the query. Later
        ''' reads return that same object, so setting its value again overwrites the condition
        ''' rather than duplicating it.
        ''' </summary>
        Public ReadOnly Property Num_pcr() As WhereParameter 
            Get
                If _Num_pcr_W Is Nothing Then
                    _Num_pcr_W = TearOff.Num_pcr
                End If
                Return _Num_pcr_W
            End Get
        End Property

        Public ReadOnly Property Empresa_pcr() As WhereParameter 
            Get
                If _Empresa_pcr_W Is Nothing Then
                    _Empresa_pcr_W = TearOff.Empresa_pcr
                End If
                Return _Empresa_pcr_W
            End Get
        End Property

        Public ReadOnly Property Obra_pcr() As WhereParameter 
            Get
                If _Obra_pcr_W Is Nothing Then
                    _Obra_pcr_W = TearOff.Obra_pcr
                End If
                Return _Obra_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumVend_pcr() As WhereParameter 
            Get
                If _NumVend_pcr_W Is Nothing Then
                    _NumVend_pcr_W = TearOff.NumVend_pcr
                End If
                Return _NumVend_pcr_W
            End Get
        End Property

        ''' <summary>
        ''' As with the other cached properties, a Nothing field means no Tipo_pcr filter has been
        ''' registered through this path since the last reset.
        ''' </summary>
        Public ReadOnly Property Tipo_pcr() As WhereParameter 
            Get
                If _Tipo_pcr_W Is Nothing Then
                    _Tipo_pcr_W = TearOff.Tipo_pcr
                End If
                Return _Tipo_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumParc_pcr() As WhereParameter 
            Get
                If _NumParc_pcr_W Is Nothing Then
                    _NumParc_pcr_W = TearOff.NumParc_pcr
                End If
                Return _NumParc_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pcr() As WhereParameter 
            Get
                If _NumParcGer_pcr_W Is Nothing Then
                    _NumParcGer_pcr_W = TearOff.NumParcGer_pcr
                End If
                Return _NumParcGer_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_pcr() As WhereParameter 
            Get
                If _NumVhist_pcr_W Is Nothing Then
                    _NumVhist_pcr_W = TearOff.NumVhist_pcr
                End If
                Return _NumVhist_pcr_W
            End Get
        End Property

        Public ReadOnly Property TipoOrigem_pcr() As WhereParameter 
            Get
                If _TipoOrigem_pcr_W Is Nothing Then
                    _TipoOrigem_pcr_W = TearOff.TipoOrigem_pcr
                End If
                Return _TipoOrigem_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumParcOrigem_pcr() As WhereParameter 
            Get
                If _NumParcOrigem_pcr_W Is Nothing Then
                    _NumParcOrigem_pcr_W = TearOff.NumParcOrigem_pcr
                End If
                Return _NumParcOrigem_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumParcGerOrigem_pcr() As WhereParameter 
            Get
                If _NumParcGerOrigem_pcr_W Is Nothing Then
                    _NumParcGerOrigem_pcr_W = TearOff.NumParcGerOrigem_pcr
                End If
                Return _NumParcGerOrigem_pcr_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed. The fields are cleared so that the next read goes back through
        ''' TearOff and registers a new parameter, and the query is flushed so the old parameters
        ''' stop applying. If only the query were flushed, a cached parameter would be returned
        ''' without being added again.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_pcr_W = Nothing
            _Empresa_pcr_W = Nothing
            _Obra_pcr_W = Nothing
            _NumVend_pcr_W = Nothing
            _Tipo_pcr_W = Nothing
            _NumParc_pcr_W = Nothing
            _NumParcGer_pcr_W = Nothing
            _NumVhist_pcr_W = Nothing
            _TipoOrigem_pcr_W = Nothing
            _NumParcOrigem_pcr_W = Nothing
            _NumParcGerOrigem_pcr_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' One slot per column; Nothing means the column has no cached filter yet.
        ''' </summary>
        Private _Num_pcr_W As WhereParameter = Nothing
        Private _Empresa_pcr_W As WhereParameter = Nothing
        Private _Obra_pcr_W As WhereParameter = Nothing
        Private _NumVend_pcr_W As WhereParameter = Nothing
        Private _Tipo_pcr_W As WhereParameter = Nothing
        Private _NumParc_pcr_W As WhereParameter = Nothing
        Private _NumParcGer_pcr_W As WhereParameter = Nothing
        Private _NumVhist_pcr_W As WhereParameter = Nothing
        Private _TipoOrigem_pcr_W As WhereParameter = Nothing
        Private _NumParcOrigem_pcr_W As WhereParameter = Nothing
        Private _NumParcGerOrigem_pcr_W As WhereParameter = Nothing

    ''' <summary>
    ''' Owning entity. Its Query receives every filter, and the tear-off reads it through
    ''' _clause._entity.
    ''' </summary>
    Private _entity As BusinessEntity

        Private _tearOff As TearOffWhereParameter

    End Class


    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. The tear-off creates an AggregateParameter and
    ''' calls AddAggregateParameter, which takes no QuerySource and no operand. The cached
    ''' properties register each column at most once until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)>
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

        ''' <summary>
        ''' Each read adds a new AggregateParameter, so two reads of TearOff.NumVend_pcr give two
        ''' aggregate entries for NumVend_pcr.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
            ''' <summary>
            ''' The variable is named where but holds an AggregateParameter built from the column
            ''' name and Parameters.Num_pcr. It joins the query's aggregate list as soon as the
            ''' property is read.
            ''' </summary>
            Public ReadOnly Property Num_pcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pcr, Parameters.Num_pcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_pcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pcr, Parameters.Empresa_pcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pcr, Parameters.Obra_pcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_pcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_pcr, Parameters.NumVend_pcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_pcr, Parameters.Tipo_pcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_pcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_pcr, Parameters.NumParc_pcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_pcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_pcr, Parameters.NumParcGer_pcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_pcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_pcr, Parameters.NumVhist_pcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOrigem_pcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOrigem_pcr, Parameters.TipoOrigem_pcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcOrigem_pcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcOrigem_pcr, Parameters.NumParcOrigem_pcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGerOrigem_pcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGerOrigem_pcr, Parameters.NumParcGerOrigem_pcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    
        ''' <summary>
        ''' The first read registers the column through TearOff. Later reads return the same
        ''' parameter, which keeps one aggregate per column.
        ''' </summary>
        Public ReadOnly Property Num_pcr() As AggregateParameter 
            Get
                If _Num_pcr_W Is Nothing Then
                    _Num_pcr_W = TearOff.Num_pcr
                End If
                Return _Num_pcr_W
            End Get
        End Property

        Public ReadOnly Property Empresa_pcr() As AggregateParameter 
            Get
                If _Empresa_pcr_W Is Nothing Then
                    _Empresa_pcr_W = TearOff.Empresa_pcr
                End If
                Return _Empresa_pcr_W
            End Get
        End Property

        Public ReadOnly Property Obra_pcr() As AggregateParameter 
            Get
                If _Obra_pcr_W Is Nothing Then
                    _Obra_pcr_W = TearOff.Obra_pcr
                End If
                Return _Obra_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumVend_pcr() As AggregateParameter 
            Get
                If _NumVend_pcr_W Is Nothing Then
                    _NumVend_pcr_W = TearOff.NumVend_pcr
                End If
                Return _NumVend_pcr_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pcr() As AggregateParameter 
            Get
                If _Tipo_pcr_W Is Nothing Then
                    _Tipo_pcr_W = TearOff.Tipo_pcr
                End If
                Return _Tipo_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumParc_pcr() As AggregateParameter 
            Get
                If _NumParc_pcr_W Is Nothing Then
                    _NumParc_pcr_W = TearOff.NumParc_pcr
                End If
                Return _NumParc_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pcr() As AggregateParameter 
            Get
                If _NumParcGer_pcr_W Is Nothing Then
                    _NumParcGer_pcr_W = TearOff.NumParcGer_pcr
                End If
                Return _NumParcGer_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_pcr() As AggregateParameter 
            Get
                If _NumVhist_pcr_W Is Nothing Then
                    _NumVhist_pcr_W = TearOff.NumVhist_pcr
                End If
                Return _NumVhist_pcr_W
            End Get
        End Property

        Public ReadOnly Property TipoOrigem_pcr() As AggregateParameter 
            Get
                If _TipoOrigem_pcr_W Is Nothing Then
                    _TipoOrigem_pcr_W = TearOff.TipoOrigem_pcr
                End If
                Return _TipoOrigem_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumParcOrigem_pcr() As AggregateParameter 
            Get
                If _NumParcOrigem_pcr_W Is Nothing Then
                    _NumParcOrigem_pcr_W = TearOff.NumParcOrigem_pcr
                End If
                Return _NumParcOrigem_pcr_W
            End Get
        End Property

        Public ReadOnly Property NumParcGerOrigem_pcr() As AggregateParameter 
            Get
                If _NumParcGerOrigem_pcr_W Is Nothing Then
                    _NumParcGerOrigem_pcr_W = TearOff.NumParcGerOrigem_pcr
                End If
                Return _NumParcGerOrigem_pcr_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate list together, for the same reason as
        ''' WhereClauseReset: a cached parameter left behind would not be added again after the
        ''' flush.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Num_pcr_W = Nothing
            _Empresa_pcr_W = Nothing
            _Obra_pcr_W = Nothing
            _NumVend_pcr_W = Nothing
            _Tipo_pcr_W = Nothing
            _NumParc_pcr_W = Nothing
            _NumParcGer_pcr_W = Nothing
            _NumVhist_pcr_W = Nothing
            _TipoOrigem_pcr_W = Nothing
            _NumParcOrigem_pcr_W = Nothing
            _NumParcGerOrigem_pcr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        ''' <summary>
        ''' Nothing in a slot means the column has not been registered as an aggregate since the
        ''' last reset.
        ''' </summary>
        Private _Num_pcr_W As AggregateParameter = Nothing
        Private _Empresa_pcr_W As AggregateParameter = Nothing
        Private _Obra_pcr_W As AggregateParameter = Nothing
        Private _NumVend_pcr_W As AggregateParameter = Nothing
        Private _Tipo_pcr_W As AggregateParameter = Nothing
        Private _NumParc_pcr_W As AggregateParameter = Nothing
        Private _NumParcGer_pcr_W As AggregateParameter = Nothing
        Private _NumVhist_pcr_W As AggregateParameter = Nothing
        Private _TipoOrigem_pcr_W As AggregateParameter = Nothing
        Private _NumParcOrigem_pcr_W As AggregateParameter = Nothing
        Private _NumParcGerOrigem_pcr_W As AggregateParameter = Nothing

        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Owning entity whose Query collects the aggregates added by the tear-off.
        ''' </summary>
        Private _entity As BusinessEntity

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter, an entry of the entity's Joins list. Unlike WhereClause, its
    ''' tear-off looks conditions up in the JoinConditions dictionary by column name. Repeated reads
    ''' therefore return the existing condition instead of adding another.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' JoinsProxy builds a new JoinClause around the stored JoinParameter on every indexer
        ''' read, so only the JoinParameter outlives this object.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        ''' <summary>
        ''' Unlike the Where and Aggregate tear-offs, this one receives the JoinParameter itself
        ''' rather than the clause, because its conditions live in JoinParameter.JoinConditions.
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
        ''' Adiciona coluns no select das tabelas envolvidas no JOIN
        ''' </summary>
        ''' <param name="ColumnName"></param>
        ''' <remarks></remarks>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Limpa o SELECT das tabelas envolvidas no Join
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Limpa as condiçoes de JOIN
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub ClearJoinConditions()
            ' Protected, so only derived classes can call it. The cached condition fields are
            ' cleared along with the dictionary because the properties return a cached condition
            ' without consulting the dictionary, and that condition would no longer be in it.
            _joinparameter.JoinConditions.Clear()
            _Num_pcr_J = Nothing
            _Empresa_pcr_J = Nothing
            _Obra_pcr_J = Nothing
            _NumVend_pcr_J = Nothing
            _Tipo_pcr_J = Nothing
            _NumParc_pcr_J = Nothing
            _NumParcGer_pcr_J = Nothing
            _NumVhist_pcr_J = Nothing
            _TipoOrigem_pcr_J = Nothing
            _NumParcOrigem_pcr_J = Nothing
            _NumParcGerOrigem_pcr_J = Nothing
        End Sub

        ''' <summary>
        ''' Adiciona Parámetro de JOIN na clásula JOIN
        ''' Entre 2 entidades, usar ColumnParameter para informar o campo do objeto que esta recendo o comando e para filtrar 
        ''' entre quais registros localizas um JOIN. Passar nulo para FromJoinClause, para informar o FROM
        ''' ColumnParameter para identificar quais registros desse FROM serão considerados no JOIN
        ''' </summary>
        ''' <param name="FromJoinClause">Propriedade JoinClause da entidade que esta recebendo o comando.Se for o FROM, passar nulo</param>
        ''' <param name="ColumnParameter">Parámetro que irá filtrar dentro do FROM</param>
        ''' <param name="Operand">NUNNCA USAR BOTH. UTILIZAR EQUAL OU NOTEQUAL, PARA BUSCAR REGISTROS QUE EXISTEM OU NAO EXISTEM PARA O JOIN</param>
        ''' <returns></returns>
        ''' <remarks>Ver exemplo na rotina Load de qualquer entidade</remarks>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition 
			' Builds the key used in JoinConditions. Take a ColumnParameter named "@Empresa_pcr":
			' with FromJoinClause Nothing the key is Empresa_pcr, and with a clause whose
			' JoinedAlias is P it is [P].[Empresa_pcr]. A second call with the same key returns
			' the existing condition and ignores its own Operand argument.
			Dim condition as JoinCondition
			

            Dim FromField As String
            ' Nothing marks the FROM side, so the bare column name is used; only another join's
            ' columns are qualified with that join's alias in brackets.
            If FromJoinClause Is Nothing Then
                'FROM
                FromField = ColumnParameter.Name.Replace("@", "")
            Else
                'Outro join
                FromField = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' This check makes the call return one condition per key; for example, two calls for
            ' [P].[Obra_pcr] yield the same condition object.
            If _joinparameter.JoinConditions.ContainsKey(FromField) Then
                'Já existe, apenas retorna
                condition = _joinparameter.JoinConditions(FromField)
            Else
                'Nao exist, cria
                condition = New DAL.JoinCondition(FromField, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Only reached when the key is new, so this method never calls AddJoinCondition
                ' twice for the same FromField.
                _joinparameter.AddJoinCondition(condition)
            End If


            Return condition

        End Function


        ''' <summary>
        ''' Only ClearJoinConditions clears this cache. Because JoinsProxy returns a new JoinClause
        ''' per read, the cache lasts only as long as the JoinClause object the caller keeps. A
        ''' fresh JoinClause finds the condition again through the tear-off's dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Num_pcr() As JoinCondition 
            Get
                If _Num_pcr_J Is Nothing Then
                    _Num_pcr_J = TearOff.Num_pcr
                End If
                Return _Num_pcr_J
            End Get
        End Property

        Public ReadOnly Property Empresa_pcr() As JoinCondition 
            Get
                If _Empresa_pcr_J Is Nothing Then
                    _Empresa_pcr_J = TearOff.Empresa_pcr
                End If
                Return _Empresa_pcr_J
            End Get
        End Property

        Public ReadOnly Property Obra_pcr() As JoinCondition 
            Get
                If _Obra_pcr_J Is Nothing Then
                    _Obra_pcr_J = TearOff.Obra_pcr
                End If
                Return _Obra_pcr_J
            End Get
        End Property

        Public ReadOnly Property NumVend_pcr() As JoinCondition 
            Get
                If _NumVend_pcr_J Is Nothing Then
                    _NumVend_pcr_J = TearOff.NumVend_pcr
                End If
                Return _NumVend_pcr_J
            End Get
        End Property

        Public ReadOnly Property Tipo_pcr() As JoinCondition 
            Get
                If _Tipo_pcr_J Is Nothing Then
                    _Tipo_pcr_J = TearOff.Tipo_pcr
                End If
                Return _Tipo_pcr_J
            End Get
        End Property

        Public ReadOnly Property NumParc_pcr() As JoinCondition 
            Get
                If _NumParc_pcr_J Is Nothing Then
                    _NumParc_pcr_J = TearOff.NumParc_pcr
                End If
                Return _NumParc_pcr_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pcr() As JoinCondition 
            Get
                If _NumParcGer_pcr_J Is Nothing Then
                    _NumParcGer_pcr_J = TearOff.NumParcGer_pcr
                End If
                Return _NumParcGer_pcr_J
            End Get
        End Property

        Public ReadOnly Property NumVhist_pcr() As JoinCondition 
            Get
                If _NumVhist_pcr_J Is Nothing Then
                    _NumVhist_pcr_J = TearOff.NumVhist_pcr
                End If
                Return _NumVhist_pcr_J
            End Get
        End Property

        Public ReadOnly Property TipoOrigem_pcr() As JoinCondition 
            Get
                If _TipoOrigem_pcr_J Is Nothing Then
                    _TipoOrigem_pcr_J = TearOff.TipoOrigem_pcr
                End If
                Return _TipoOrigem_pcr_J
            End Get
        End Property

        Public ReadOnly Property NumParcOrigem_pcr() As JoinCondition 
            Get
                If _NumParcOrigem_pcr_J Is Nothing Then
                    _NumParcOrigem_pcr_J = TearOff.NumParcOrigem_pcr
                End If
                Return _NumParcOrigem_pcr_J
            End Get
        End Property

        Public ReadOnly Property NumParcGerOrigem_pcr() As JoinCondition 
            Get
                If _NumParcGerOrigem_pcr_J Is Nothing Then
                    _NumParcGerOrigem_pcr_J = TearOff.NumParcGerOrigem_pcr
                End If
                Return _NumParcGerOrigem_pcr_J
            End Get
        End Property

        ''' <summary>
        ''' Each property looks up the bare column name in JoinConditions and creates an Equal
        ''' condition only when the name is absent. At most one condition per column is therefore
        ''' added through these properties.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The key is ColumnNames.Num_pcr. That is the same string AddJoinCondition builds as
            ''' FromField when FromJoinClause is Nothing and the parameter is Parameters.Num_pcr, so
            ''' both paths look up the same dictionary entry.
            ''' </summary>
            Public ReadOnly Property Num_pcr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_pcr) Then
                        condition = _clause.JoinConditions(ColumnNames.Num_pcr)
                    Else
                        ' The last argument is the literal table name, which matches the
                        ' QuerySource set by the constructor.
                        condition = New JoinCondition(ColumnNames.Num_pcr, Parameters.Num_pcr, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCriadasNaRenegociacao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Empresa_pcr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pcr) Then
                        condition = _clause.JoinConditions(ColumnNames.Empresa_pcr)
                    Else
                        condition = New JoinCondition(ColumnNames.Empresa_pcr, Parameters.Empresa_pcr, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCriadasNaRenegociacao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Obra_pcr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_pcr) Then
                        condition = _clause.JoinConditions(ColumnNames.Obra_pcr)
                    Else
                        condition = New JoinCondition(ColumnNames.Obra_pcr, Parameters.Obra_pcr, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCriadasNaRenegociacao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumVend_pcr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_pcr) Then
                        condition = _clause.JoinConditions(ColumnNames.NumVend_pcr)
                    Else
                        condition = New JoinCondition(ColumnNames.NumVend_pcr, Parameters.NumVend_pcr, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCriadasNaRenegociacao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Tipo_pcr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_pcr) Then
                        condition = _clause.JoinConditions(ColumnNames.Tipo_pcr)
                    Else
                        condition = New JoinCondition(ColumnNames.Tipo_pcr, Parameters.Tipo_pcr, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCriadasNaRenegociacao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumParc_pcr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_pcr) Then
                        condition = _clause.JoinConditions(ColumnNames.NumParc_pcr)
                    Else
                        condition = New JoinCondition(ColumnNames.NumParc_pcr, Parameters.NumParc_pcr, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCriadasNaRenegociacao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumParcGer_pcr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_pcr) Then
                        condition = _clause.JoinConditions(ColumnNames.NumParcGer_pcr)
                    Else
                        condition = New JoinCondition(ColumnNames.NumParcGer_pcr, Parameters.NumParcGer_pcr, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCriadasNaRenegociacao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumVhist_pcr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVhist_pcr) Then
                        condition = _clause.JoinConditions(ColumnNames.NumVhist_pcr)
                    Else
                        condition = New JoinCondition(ColumnNames.NumVhist_pcr, Parameters.NumVhist_pcr, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCriadasNaRenegociacao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoOrigem_pcr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoOrigem_pcr) Then
                        condition = _clause.JoinConditions(ColumnNames.TipoOrigem_pcr)
                    Else
                        condition = New JoinCondition(ColumnNames.TipoOrigem_pcr, Parameters.TipoOrigem_pcr, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCriadasNaRenegociacao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumParcOrigem_pcr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcOrigem_pcr) Then
                        condition = _clause.JoinConditions(ColumnNames.NumParcOrigem_pcr)
                    Else
                        condition = New JoinCondition(ColumnNames.NumParcOrigem_pcr, Parameters.NumParcOrigem_pcr, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCriadasNaRenegociacao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumParcGerOrigem_pcr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGerOrigem_pcr) Then
                        condition = _clause.JoinConditions(ColumnNames.NumParcGerOrigem_pcr)
                    Else
                        condition = New JoinCondition(ColumnNames.NumParcGerOrigem_pcr, Parameters.NumParcGerOrigem_pcr, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasCriadasNaRenegociacao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary every property here reads and
            ''' fills.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Per-JoinClause cache; Nothing means this column's condition has not yet been fetched
        ''' through this clause object.
        ''' </summary>
        Private _Num_pcr_J As JoinCondition = Nothing
        Private _Empresa_pcr_J As JoinCondition = Nothing
        Private _Obra_pcr_J As JoinCondition = Nothing
        Private _NumVend_pcr_J As JoinCondition = Nothing
        Private _Tipo_pcr_J As JoinCondition = Nothing
        Private _NumParc_pcr_J As JoinCondition = Nothing
        Private _NumParcGer_pcr_J As JoinCondition = Nothing
        Private _NumVhist_pcr_J As JoinCondition = Nothing
        Private _TipoOrigem_pcr_J As JoinCondition = Nothing
        Private _NumParcOrigem_pcr_J As JoinCondition = Nothing
        Private _NumParcGerOrigem_pcr_J As JoinCondition = Nothing

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Supplied by the JoinsProxy indexer; every operation of this clause delegates to it.
        ''' </summary>
        Private _joinparameter As JoinParameter

    End Class

    ''' <summary>
    ''' Holds the joins list that the Joins property hands to the base query. The indexer wraps the
    ''' stored JoinParameter in a new JoinClause on every read and returns Nothing for an unknown
    ''' alias. Callers must therefore check the result before reading its properties.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' MyBase.Item returns the raw JoinParameter for the alias, and that is what gets wrapped.
        ''' Contains is checked first so that an unknown alias gives Nothing.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region


#Region "Query Properties"

#Region "Num_pcr"
    ''' <summary>
    ''' Each typed property passes its slot in fields, together with the column name, to the base
    ''' GetField, then reads or writes through the typed accessor. Long here lines up with the
    ''' BigInt type of Parameters.Num_pcr.
    ''' </summary>
    Public Overridable Property Num_pcr() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Num_pcr, ColumnNames.Num_pcr))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.Num_pcr, ColumnNames.Num_pcr), Value)
        End Set
    End Property
#End Region

#Region "Empresa_pcr"
    ''' <summary>
    ''' Short lines up with the SmallInt type of Parameters.Empresa_pcr.
    ''' </summary>
    Public Overridable Property Empresa_pcr() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pcr, ColumnNames.Empresa_pcr))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_pcr, ColumnNames.Empresa_pcr), Value)
        End Set
    End Property
#End Region

#Region "Obra_pcr"
    ''' <summary>
    ''' String column whose parameter is a VarChar of size 5.
    ''' </summary>
    Public Overridable Property Obra_pcr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_pcr, ColumnNames.Obra_pcr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_pcr, ColumnNames.Obra_pcr), Value)
        End Set
    End Property
#End Region

#Region "NumVend_pcr"
    ''' <summary>
    ''' Integer lines up with the Int parameter type. NumParc_pcr, NumParcGer_pcr, NumVhist_pcr and
    ''' the two numeric Origem columns use the same pair.
    ''' </summary>
    Public Overridable Property NumVend_pcr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_pcr, ColumnNames.NumVend_pcr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_pcr, ColumnNames.NumVend_pcr), Value)
        End Set
    End Property
#End Region

#Region "Tipo_pcr"
    Public Overridable Property Tipo_pcr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tipo_pcr, ColumnNames.Tipo_pcr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Tipo_pcr, ColumnNames.Tipo_pcr), Value)
        End Set
    End Property
#End Region

#Region "NumParc_pcr"
    Public Overridable Property NumParc_pcr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_pcr, ColumnNames.NumParc_pcr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParc_pcr, ColumnNames.NumParc_pcr), Value)
        End Set
    End Property
#End Region

#Region "NumParcGer_pcr"
    Public Overridable Property NumParcGer_pcr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_pcr, ColumnNames.NumParcGer_pcr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_pcr, ColumnNames.NumParcGer_pcr), Value)
        End Set
    End Property
#End Region

#Region "NumVhist_pcr"
    Public Overridable Property NumVhist_pcr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_pcr, ColumnNames.NumVhist_pcr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVhist_pcr, ColumnNames.NumVhist_pcr), Value)
        End Set
    End Property
#End Region

#Region "TipoOrigem_pcr"
    ''' <summary>
    ''' One of the three columns AddNew copies as NULL when the info object marks it null. The typed
    ''' getter itself performs no null check; s_TipoOrigem_pcr adds that.
    ''' </summary>
    Public Overridable Property TipoOrigem_pcr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoOrigem_pcr, ColumnNames.TipoOrigem_pcr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoOrigem_pcr, ColumnNames.TipoOrigem_pcr), Value)
        End Set
    End Property
#End Region

#Region "NumParcOrigem_pcr"
    Public Overridable Property NumParcOrigem_pcr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcOrigem_pcr, ColumnNames.NumParcOrigem_pcr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcOrigem_pcr, ColumnNames.NumParcOrigem_pcr), Value)
        End Set
    End Property
#End Region

#Region "NumParcGerOrigem_pcr"
    Public Overridable Property NumParcGerOrigem_pcr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGerOrigem_pcr, ColumnNames.NumParcGerOrigem_pcr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGerOrigem_pcr, ColumnNames.NumParcGerOrigem_pcr), Value)
        End Set
    End Property
#End Region


#End Region 	

#Region "String Properties"

    ''' <summary>
    ''' String view of the column. The getter returns String.Empty when the column is NULL. In the
    ''' setter, VB string equality treats Nothing as equal to String.Empty, so both "" and Nothing
    ''' store NULL. Any other text, such as "42", goes through SetLongAsString and then the typed
    ''' Num_pcr setter.
    ''' </summary>
    Public Overridable Property s_Num_pcr() As String 
        Get
            If Me.IsColumnNull(ColumnNames.Num_pcr) then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_pcr, ColumnNames.Num_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_pcr)
            Else
                Me.Num_pcr = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null rules; the text is converted by SetShortAsString before the Short property is set.
    ''' </summary>
    Public Overridable Property s_Empresa_pcr() As String 
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_pcr) then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pcr, ColumnNames.Empresa_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_pcr)
            Else
                Me.Empresa_pcr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns the value still passes through SetStringAsString when it is not empty. An
    ''' empty string cannot be stored as text through this property: it always becomes NULL.
    ''' </summary>
    Public Overridable Property s_Obra_pcr() As String 
        Get
            If Me.IsColumnNull(ColumnNames.Obra_pcr) then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pcr, ColumnNames.Obra_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_pcr)
            Else
                Me.Obra_pcr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVend_pcr() As String 
        Get
            If Me.IsColumnNull(ColumnNames.NumVend_pcr) then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_pcr, ColumnNames.NumVend_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumVend_pcr)
            Else
                Me.NumVend_pcr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_pcr() As String 
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_pcr) then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_pcr, ColumnNames.Tipo_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_pcr)
            Else
                Me.Tipo_pcr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParc_pcr() As String 
        Get
            If Me.IsColumnNull(ColumnNames.NumParc_pcr) then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_pcr, ColumnNames.NumParc_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumParc_pcr)
            Else
                Me.NumParc_pcr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParcGer_pcr() As String 
        Get
            If Me.IsColumnNull(ColumnNames.NumParcGer_pcr) then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_pcr, ColumnNames.NumParcGer_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumParcGer_pcr)
            Else
                Me.NumParcGer_pcr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVhist_pcr() As String 
        Get
            If Me.IsColumnNull(ColumnNames.NumVhist_pcr) then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVhist_pcr, ColumnNames.NumVhist_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumVhist_pcr)
            Else
                Me.NumVhist_pcr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoOrigem_pcr() As String 
        Get
            If Me.IsColumnNull(ColumnNames.TipoOrigem_pcr) then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoOrigem_pcr, ColumnNames.TipoOrigem_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoOrigem_pcr)
            Else
                Me.TipoOrigem_pcr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParcOrigem_pcr() As String 
        Get
            If Me.IsColumnNull(ColumnNames.NumParcOrigem_pcr) then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcOrigem_pcr, ColumnNames.NumParcOrigem_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumParcOrigem_pcr)
            Else
                Me.NumParcOrigem_pcr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last of the string views. All eleven share the rule that String.Empty and Nothing both mean
    ''' NULL.
    ''' </summary>
    Public Overridable Property s_NumParcGerOrigem_pcr() As String 
        Get
            If Me.IsColumnNull(ColumnNames.NumParcGerOrigem_pcr) then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGerOrigem_pcr, ColumnNames.NumParcGerOrigem_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumParcGerOrigem_pcr)
            Else
                Me.NumParcGerOrigem_pcr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region 			

#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity and then reused, so the filters it caches persist until
    ''' WhereClauseReset. It is constructed with Me, so its filters go to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where As _ParcelasCriadasNaRenegociacao.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _ParcelasCriadasNaRenegociacao.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lifetime as Where; AggregateClauseReset is the only member here that drops its cached
    ''' aggregates.
    ''' </summary>
    Public ReadOnly Property Aggregate As _ParcelasCriadasNaRenegociacao.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _ParcelasCriadasNaRenegociacao.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' A class-level Dim is Private. Both fields start as Nothing and are filled lazily by the two
    ''' properties above.
    ''' </summary>
    Dim _whereClause As _ParcelasCriadasNaRenegociacao.WhereClause = Nothing
    Dim _aggregateClause As _ParcelasCriadasNaRenegociacao.AggregateClause = Nothing
#End Region

#Region "GetInsertSQL"

    ''' <summary>
    ''' Builds INSERT ... VALUES with one ? per non-key column, followed by SELECT ? =
    ''' SCOPE_IDENTITY() for the key. ADO binds ? markers by position, so the order in which
    ''' CreateParameters appends is the binding order. The ten value markers come first, and
    ''' Num_pcr, appended last, takes the output marker.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
    
        'Declaração do Objeto Command
        Dim cmd As Command = New CommandClass()

        Dim builder As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim builderParam As System.Text.StringBuilder = New System.Text.StringBuilder()

        'Colocando o comando no modo TEXT
        cmd.CommandType = CommandTypeEnum.adCmdText

            ' Appends all eleven parameters, Num_pcr last; the column list and the markers built
            ' below follow that order.
            CreateParameters(cmd)


            ' Skips the key. For the ten remaining parameters the loop yields
            ' "[Empresa_pcr],[Obra_pcr],...,[NumParcGerOrigem_pcr]," and "?,?,...,?,". The Format
            ' call then cuts each trailing comma with ToString(0, Length - 1).
            For Each param As Parameter In cmd.Parameters
                If param.Name <> Parameters.Num_pcr.Name Then
                    builder.Append("[")
                    builder.Append(param.Name.Replace("@", ""))
                    builder.Append("],")
                
                    builderParam.Append("?,")
                End If
            Next

            Dim paramNum_pcr As Parameter = New ParameterClass()
            ' The key parameter becomes an output, so the SCOPE_IDENTITY value assigned to the
            ' final ? comes back through it after the command runs.
            cmd.Parameters(Parameters.Num_pcr.Name).Direction = ParameterDirectionEnum.adParamOutput


            'Declaração do CommandText
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, builder.ToString(0, builder.Length - 1), builderParam.ToString(0, builderParam.Length -1), "?"} )
        Return cmd

    End Function

#End Region

#Region "GetUpdateSQL"

    ''' <summary>
    ''' Uses the same parameter set as the insert, key included, and lets the base GetSQLUpdate turn
    ''' the collection into the UPDATE text. A column appended in CreateParameters therefore reaches
    ''' both commands.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command


        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

#End Region

#Region "GetDeleteCommand"

      ''' <summary>
      ''' Only the key parameter is appended. The text is the parameter declaration from
      ''' CriaDeclaracaoParametros followed by DELETE FROM [table] WHERE and the condition from
      ''' GetWherePrimaryKey. GetPrimaryKeyFields names Num_pcr as the only key.
      ''' </summary>
      Protected Overrides Function GetDeleteCommand() As Command

        Dim builder As System.Text.StringBuilder = new System.Text.StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

           cmd.Parameters.Append(Parameters.Num_pcr)

            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

            cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()


        Return cmd
     End Function

#End Region

#Region "CreateParameters"
    ''' <summary>
    ''' Shared by insert and update. Num_pcr must stay the last parameter, because the insert binds
    ''' its final ? marker, the SCOPE_IDENTITY output, to whichever parameter comes last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_pcr)
        cmd.Parameters.Append(Parameters.Obra_pcr)
        cmd.Parameters.Append(Parameters.NumVend_pcr)
        cmd.Parameters.Append(Parameters.Tipo_pcr)
        cmd.Parameters.Append(Parameters.NumParc_pcr)
        cmd.Parameters.Append(Parameters.NumParcGer_pcr)
        cmd.Parameters.Append(Parameters.NumVhist_pcr)
        cmd.Parameters.Append(Parameters.TipoOrigem_pcr)
        cmd.Parameters.Append(Parameters.NumParcOrigem_pcr)
        cmd.Parameters.Append(Parameters.NumParcGerOrigem_pcr)
        cmd.Parameters.Append(Parameters.Num_pcr)

    End Sub
#End Region

#Region "GetPrimaryKeyFields"

    ''' <summary>
    ''' A single-column key. Delete(Long) and the in-memory removal in Delete fill only Num_pcr on
    ''' their key objects, which matches this key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_pcr"}
    End Function

#End Region

#Region "GetIdentityField"

    ''' <summary>
    ''' Same column as the key. The insert leaves it out of the column list and reads it back from
    ''' SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_pcr"
    End Function

#End Region

#Region "IEnumerable Members"

    ''' <summary>
    ''' Carrega o registro da posição passada
    ''' </summary>
    ''' <param name="Index">posição que ser quer carregar</param>
    ''' <remarks></remarks>
    Public Overloads Sub Item(ByVal Index As Integer)
        ' Positions the cursor by rewinding and stepping forward, so the cost grows with Index.
        ' For example, Index 3 with 5 rows gives a Rewind plus 3 MoveNext calls, landing on the
        ' fourth row.
        Dim i As Integer
        ' Seta a posição no record set para o iniciao
		If Index >= MyBase.RowCount Then
            ' An Index at or beyond RowCount moves to the last row. For example, with 5 rows and
            ' Index 7 there are 4 MoveNext calls from the start.
            MyBase.Rewind()
            ' With RowCount 0, every Index reaches this branch. The loop bounds 0 To -2 then run
            ' no steps, so only the Rewind happens.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
        ' Zero and negative indexes, such as -2, are clamped to the first row rather than
        ' rejected.
        If Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()

            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If      
        End If
    End Sub

#End Region

#Region "JOINS"
    ''' <summary>
    ''' Created on first read and handed to the base query once through SetJoins. Later edits to the
    ''' joins list are made on that same object.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Validações"

#Region "ValidaDados"
    ''' <summary>
    ''' Only the not-null check runs. Throw without an argument rethrows the caught exception with
    ''' its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objParcelasCriadasNaRenegociacaoInfo As ParcelasCriadasNaRenegociacaoInfo)
        Try
             ValidaDadosNotNull(objParcelasCriadasNaRenegociacaoInfo)
        
        Catch ex As Exception
            Throw 
        End Try
    
    End Sub
#End Region

#Region "ValidaDelete"
    Private Sub ValidaDELETE ( Num_pcr As Long )

    End Sub
#End Region

#End Region
#Region "ValidaNotNull"
    ''' <summary>
    ''' Only Obra_pcr and Tipo_pcr are required. Missing names are collected first so that one
    ''' exception lists all of them. With both Nothing, the second argument is "Obra_pcr,Tipo_pcr,"
    ''' including the trailing comma. An empty string passes, because the check is Is Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objParcelasCriadasNaRenegociacaoInfo As ParcelasCriadasNaRenegociacaoInfo)
        Dim camposObrigatorios As String = ""
        Try

            If objParcelasCriadasNaRenegociacaoInfo.Obra_pcr Is Nothing Then
                camposObrigatorios += "Obra_pcr,"
            End If
            If objParcelasCriadasNaRenegociacaoInfo.Tipo_pcr Is Nothing Then
                camposObrigatorios += "Tipo_pcr,"
            End If

          
            ' True as soon as at least one name has been appended.
            If Not camposObrigatorios = "" Then
                Throw New ExceptionValoresInvalidos("", camposObrigatorios)
            End If

        Catch ex As Exception
            Throw 
        End Try
    
    End Sub
#End Region
#Region "MetodoInserirAlterar"
    ''' <summary>
    ''' Works as insert-or-overwrite in memory. When rows are loaded, FindByPrimaryKey looks for the
    ''' info object's key; if found, the values below overwrite that row, otherwise a new row is
    ''' added. Num_pcr is never copied, since it is the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(objParcelasCriadasNaRenegociacaoInfo As ParcelasCriadasNaRenegociacaoInfo)
            Try
                ValidaDados(objParcelasCriadasNaRenegociacaoInfo)
                
                ' With no rows loaded there is nothing to search, so a new row is added directly.
                If MyBase.RowCount <> 0 Then
                    MyBase.FindByPrimaryKey(objParcelasCriadasNaRenegociacaoInfo)

                    ' EOF after the search means no loaded row has that key.
                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If
                Else
                    MyBase.AddNew()
                End If

                ' The seven always-present columns are copied as they are. The three Origem
                ' columns below are copied as NULL when the info object marks them null.
                Me.Empresa_pcr = objParcelasCriadasNaRenegociacaoInfo.Empresa_pcr
                Me.Obra_pcr = objParcelasCriadasNaRenegociacaoInfo.Obra_pcr
                Me.NumVend_pcr = objParcelasCriadasNaRenegociacaoInfo.NumVend_pcr
                Me.Tipo_pcr = objParcelasCriadasNaRenegociacaoInfo.Tipo_pcr
                Me.NumParc_pcr = objParcelasCriadasNaRenegociacaoInfo.NumParc_pcr
                Me.NumParcGer_pcr = objParcelasCriadasNaRenegociacaoInfo.NumParcGer_pcr
                Me.NumVhist_pcr = objParcelasCriadasNaRenegociacaoInfo.NumVhist_pcr
                ' The column name is read from the info object's ColumnNames(), and the null is
                ' set on this entity's current row by that name.
                If objParcelasCriadasNaRenegociacaoInfo.IsColumnNull(objParcelasCriadasNaRenegociacaoInfo.ColumnNames().TipoOrigem_pcr) Then
                    MyBase.SetColumnNull(objParcelasCriadasNaRenegociacaoInfo.ColumnNames().TipoOrigem_pcr)
                Else
                    Me.TipoOrigem_pcr = objParcelasCriadasNaRenegociacaoInfo.TipoOrigem_pcr
                End If
                If objParcelasCriadasNaRenegociacaoInfo.IsColumnNull(objParcelasCriadasNaRenegociacaoInfo.ColumnNames().NumParcOrigem_pcr) Then
                    MyBase.SetColumnNull(objParcelasCriadasNaRenegociacaoInfo.ColumnNames().NumParcOrigem_pcr)
                Else
                    Me.NumParcOrigem_pcr = objParcelasCriadasNaRenegociacaoInfo.NumParcOrigem_pcr
                End If
                If objParcelasCriadasNaRenegociacaoInfo.IsColumnNull(objParcelasCriadasNaRenegociacaoInfo.ColumnNames().NumParcGerOrigem_pcr) Then
                    MyBase.SetColumnNull(objParcelasCriadasNaRenegociacaoInfo.ColumnNames().NumParcGerOrigem_pcr)
                Else
                    Me.NumParcGerOrigem_pcr = objParcelasCriadasNaRenegociacaoInfo.NumParcGerOrigem_pcr
                End If
           
            Catch ex As Exception
                Throw 
            End Try
        
        End Sub
     ''' <summary>
     ''' Validates, lets the base Insert write the row, and then returns the Num_pcr read from the
     ''' info object. The Long is narrowed with CInt, so a key above 2147483647 raises
     ''' OverflowException.
     ''' </summary>
     Public Function Insert(objParcelasCriadasNaRenegociacaoInfo As ParcelasCriadasNaRenegociacaoInfo) As Integer

       Try
           ValidaDados(objParcelasCriadasNaRenegociacaoInfo)
                
           MyBase.Insert(objParcelasCriadasNaRenegociacaoInfo)
           Return CInt(objParcelasCriadasNaRenegociacaoInfo.Num_pcr)

       Catch ex As Exception
           Throw
       End Try
        
    End Function
            ''' <summary>
            ''' Validation runs first, so a missing Obra_pcr or Tipo_pcr stops the update before
            ''' MyBase.Alter is reached.
            ''' </summary>
            Public Sub Alter(objParcelasCriadasNaRenegociacaoInfo As ParcelasCriadasNaRenegociacaoInfo)
            Try
                ValidaDados(objParcelasCriadasNaRenegociacaoInfo)
                
                MyBase.Alter(objParcelasCriadasNaRenegociacaoInfo)

            Catch ex As Exception
                Throw 
            End Try
        
     End Sub

#End Region

#Region "MetodoDeletar"

    ''' <summary>
    ''' Builds an info object holding only the key and passes it to the other overload. Both paths
    ''' then share the database delete and the in-memory removal.
    ''' </summary>
    Public Sub Delete ( Num_pcr As Long )
        Try
            
            ValidaDELETE(Num_pcr)
            
            Dim key As ParcelasCriadasNaRenegociacaoInfo = New ParcelasCriadasNaRenegociacaoInfo()
            Key.Num_pcr = Num_pcr

            Delete (key)

        Catch ex As Exception
            Throw 
        End Try
        
    End Sub

    ''' <summary>
    ''' Deleta ParcelasCriadasNaRenegociacao com informações do objeto passado
    ''' </summary>
    ''' <param name="objParcelasCriadasNaRenegociacaoInfo"></param>
    ''' <remarks></remarks>
    Public Sub Delete ( objParcelasCriadasNaRenegociacaoInfo As ParcelasCriadasNaRenegociacaoInfo )
        Dim objParcelasCriadasNaRenegociacao As ParcelasCriadasNaRenegociacao = New ParcelasCriadasNaRenegociacao()
        
        Try
            ValidaDELETE(objParcelasCriadasNaRenegociacaoInfo.Num_pcr)
            
            ' Deletes in the database first. The loaded rows are touched only afterwards, and only
            ' when there are any.
            MyBase.Delete(objParcelasCriadasNaRenegociacaoInfo)
            If Me.RowCount <> 0 Then
                ' The search below moves the cursor, so the current position and filter are stored
                ' here and put back by RestaurarPosicaoFiltro.
                Me.ArmazenarPosicaoEFiltro()
                Dim key As ParcelasCriadasNaRenegociacaoInfo = New ParcelasCriadasNaRenegociacaoInfo()
                        key.Num_pcr = objParcelasCriadasNaRenegociacaoInfo.Num_pcr

                'Select para achar registro a ser deletado depois de já ter sido carrego
                MyBase.FindByPrimaryKey(key)

                'Se diferentede EOF é pq encontrou o registro, pom isso pode deleta
                If Not Me.DefaultView.EOF Then
                    ' Both calls act on the current row only, which FindByPrimaryKey has just
                    ' positioned on the key.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the key was found, since the search moved the cursor in
                ' either case.
                Me.RestaurarPosicaoFiltro()
            End If
			
        Catch ex As Exception
            Throw 
        End Try
        
    End Sub
#End Region

#Region "MetodosForaDoPadraoVBSA"

    ''' <summary>
    ''' This copies the current row into a new info object. When there is no current row, the
    ''' object is returned with its default values.
    ''' </summary>
    Public Function GetInfoData () as ParcelasCriadasNaRenegociacaoInfo

        Dim objParcelasCriadasNaRenegociacaoInfo as ParcelasCriadasNaRenegociacaoInfo = New ParcelasCriadasNaRenegociacaoInfo()
        ' This is false when EOF or BOF is true, that is, when there is no current row. A
        ' cursor past the end fails this check too.
        If Not MyBase.DefaultView.EOF AndAlso Not MyBase.DefaultView.BOF Then

            ' Num_pcr is copied here even though AddNew never copies it back, so an info object
            ' read from a row carries its key.
            objParcelasCriadasNaRenegociacaoInfo.Num_pcr = Me.Num_pcr
            objParcelasCriadasNaRenegociacaoInfo.Empresa_pcr = Me.Empresa_pcr
            objParcelasCriadasNaRenegociacaoInfo.Obra_pcr = Me.Obra_pcr
            objParcelasCriadasNaRenegociacaoInfo.NumVend_pcr = Me.NumVend_pcr
            objParcelasCriadasNaRenegociacaoInfo.Tipo_pcr = Me.Tipo_pcr
            objParcelasCriadasNaRenegociacaoInfo.NumParc_pcr = Me.NumParc_pcr
            objParcelasCriadasNaRenegociacaoInfo.NumParcGer_pcr = Me.NumParcGer_pcr
            objParcelasCriadasNaRenegociacaoInfo.NumVhist_pcr = Me.NumVhist_pcr
            ' The three Origem columns are copied only when they are not NULL; otherwise the info
            ' object keeps its defaults. The literal names equal the ColumnNames constants.
            If Not MyBase.IsColumnNull("TipoOrigem_pcr") Then
                objParcelasCriadasNaRenegociacaoInfo.TipoOrigem_pcr = Me.TipoOrigem_pcr
            End If
            If Not MyBase.IsColumnNull("NumParcOrigem_pcr") Then
                objParcelasCriadasNaRenegociacaoInfo.NumParcOrigem_pcr = Me.NumParcOrigem_pcr
            End If
            If Not MyBase.IsColumnNull("NumParcGerOrigem_pcr") Then
                objParcelasCriadasNaRenegociacaoInfo.NumParcGerOrigem_pcr = Me.NumParcGerOrigem_pcr
            End If
        End If

        Return objParcelasCriadasNaRenegociacaoInfo
    End Function
#End Region 

#Region "Parameters"
    ''' <summary>
    ''' Factory for ADODB parameters named @ plus the column name, with the SQL type and a size. The
    ''' size is 0 for numeric columns, 5 for Obra_pcr, and 3 for Tipo_pcr and TipoOrigem_pcr. The
    ''' insert command and AddJoinCondition strip the @ to recover column names, so each name must
    ''' match its column exactly.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_pcr As Parameter
            Get
                ' Each read calls CriaADODBAParameter again. The result is appended to command
                ' collections and used as the dictionary key in LoadByPrimaryKey.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_pcr" , SqlDbType.BigInt, 0 )
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_pcr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pcr" , SqlDbType.SmallInt, 0 )
            End Get
        End Property

        Public Shared ReadOnly Property Obra_pcr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_pcr" , SqlDbType.VarChar, 5 )
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_pcr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_pcr" , SqlDbType.Int, 0 )
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_pcr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pcr" , SqlDbType.VarChar, 3 )
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_pcr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_pcr" , SqlDbType.Int, 0 )
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_pcr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_pcr" , SqlDbType.Int, 0 )
            End Get
        End Property

        Public Shared ReadOnly Property NumVhist_pcr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_pcr" , SqlDbType.Int, 0 )
            End Get
        End Property

        Public Shared ReadOnly Property TipoOrigem_pcr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoOrigem_pcr" , SqlDbType.VarChar, 3 )
            End Get
        End Property

        Public Shared ReadOnly Property NumParcOrigem_pcr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcOrigem_pcr" , SqlDbType.Int, 0 )
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGerOrigem_pcr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGerOrigem_pcr" , SqlDbType.Int, 0 )
            End Get
        End Property


    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Column-name constants used by the clause classes, the typed properties and the string
    ''' properties; the COM wrapper below returns the same values.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        
        Public Const Num_pcr As String = "Num_pcr"
        Public Const Empresa_pcr As String = "Empresa_pcr"
        Public Const Obra_pcr As String = "Obra_pcr"
        Public Const NumVend_pcr As String = "NumVend_pcr"
        Public Const Tipo_pcr As String = "Tipo_pcr"
        Public Const NumParc_pcr As String = "NumParc_pcr"
        Public Const NumParcGer_pcr As String = "NumParcGer_pcr"
        Public Const NumVhist_pcr As String = "NumVhist_pcr"
        Public Const TipoOrigem_pcr As String = "TipoOrigem_pcr"
        Public Const NumParcOrigem_pcr As String = "NumParcOrigem_pcr"
        Public Const NumParcGerOrigem_pcr As String = "NumParcGerOrigem_pcr"


    End Class
#End Region	

#Region "ColumnNamesCOM"

        ''' <summary>
        ''' Lazily created wrapper, shared by every call to ColumnNamesCOM on this entity.
        ''' </summary>
        Private MyClassColumnNames As ParcelasCriadasNaRenegociacaoColumnNames

        ''' <summary>
        ''' Creates the wrapper on first call and returns the same instance afterwards.
        ''' </summary>
        Public Function ColumnNamesCOM() As ParcelasCriadasNaRenegociacaoColumnNames
            If MyClassColumnNames Is Nothing Then
                MyClassColumnNames = New ParcelasCriadasNaRenegociacaoColumnNames()
            End If

            Return MyClassColumnNames

        End Function

    ''' <summary>
    ''' A ComClass exposes instance properties to COM, while the Const members of ColumnNames are
    ''' shared. Each property here just returns the matching constant.
    ''' </summary>
    <ComClass()>
    Public Class ParcelasCriadasNaRenegociacaoColumnNames
        
        Public ReadOnly Property Num_pcr() As String
            Get
                Return ParcelasCriadasNaRenegociacao.ColumnNames.Num_pcr
            End Get
        End Property

        Public ReadOnly Property Empresa_pcr() As String
            Get
                Return ParcelasCriadasNaRenegociacao.ColumnNames.Empresa_pcr
            End Get
        End Property

        Public ReadOnly Property Obra_pcr() As String
            Get
                Return ParcelasCriadasNaRenegociacao.ColumnNames.Obra_pcr
            End Get
        End Property

        Public ReadOnly Property NumVend_pcr() As String
            Get
                Return ParcelasCriadasNaRenegociacao.ColumnNames.NumVend_pcr
            End Get
        End Property

        Public ReadOnly Property Tipo_pcr() As String
            Get
                Return ParcelasCriadasNaRenegociacao.ColumnNames.Tipo_pcr
            End Get
        End Property

        Public ReadOnly Property NumParc_pcr() As String
            Get
                Return ParcelasCriadasNaRenegociacao.ColumnNames.NumParc_pcr
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pcr() As String
            Get
                Return ParcelasCriadasNaRenegociacao.ColumnNames.NumParcGer_pcr
            End Get
        End Property

        Public ReadOnly Property NumVhist_pcr() As String
            Get
                Return ParcelasCriadasNaRenegociacao.ColumnNames.NumVhist_pcr
            End Get
        End Property

        Public ReadOnly Property TipoOrigem_pcr() As String
            Get
                Return ParcelasCriadasNaRenegociacao.ColumnNames.TipoOrigem_pcr
            End Get
        End Property

        Public ReadOnly Property NumParcOrigem_pcr() As String
            Get
                Return ParcelasCriadasNaRenegociacao.ColumnNames.NumParcOrigem_pcr
            End Get
        End Property

        Public ReadOnly Property NumParcGerOrigem_pcr() As String
            Get
                Return ParcelasCriadasNaRenegociacao.ColumnNames.NumParcGerOrigem_pcr
            End Get
        End Property


    End Class		
#End Region	

#Region "Mapped Fields"

    ''' <summary>
    ''' Holds one Field slot per column, and every slot starts as Nothing. The typed properties pass
    ''' a slot together with the column name to GetField.
    ''' </summary>
    Private Class MyFields

        Public Property Num_pcr As Field
        Public Property Empresa_pcr As Field
        Public Property Obra_pcr As Field
        Public Property NumVend_pcr As Field
        Public Property Tipo_pcr As Field
        Public Property NumParc_pcr As Field
        Public Property NumParcGer_pcr As Field
        Public Property NumVhist_pcr As Field
        Public Property TipoOrigem_pcr As Field
        Public Property NumParcOrigem_pcr As Field
        Public Property NumParcGerOrigem_pcr As Field


    End Class

    ''' <summary>
    ''' Only forwards to the base AddNew; the info-object overload above adds validation and value
    ''' copying on top of it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' One instance per entity, so its slots are shared by every typed property access of that
    ''' entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' QuerySource supplies the table name to the SQL text and Where filters built here, and the
    ''' constructor sets it before any other member can run.
    ''' </summary>
    Public Sub New()
        MyBase.QuerySource = "ParcelasCriadasNaRenegociacao"
    End Sub


#End Region

#Region "LoadAll"

    ''' <summary>
    ''' Carrega a tabela inteira na memoria
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Returns the Boolean that the base LoadFromSql reports; the table name comes from
        ' QuerySource.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

#End Region

#Region "LoadByPrimaryKey"

    ''' <summary>
    ''' Carrega um unico registro na memoria através de sua PrimaryKey(s)
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_pcr As Long) As Boolean

        ' Maps each parameter to its value. The same dictionary feeds both the declaration text
        ' and LoadFromSql.
        Dim parms As ListDictionary = New ListDictionary()
        Dim WhereParams As String = ""
        parms.Add(Parameters.Num_pcr, Num_pcr )

        ' Produces the declaration text that prefixes the SELECT, the same helper GetDeleteCommand
        ' uses for the delete.
        Dim declaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        declaracao += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
        ' The WHERE text comes from the base GetWherePrimaryKey, the same call GetDeleteCommand
        ' uses.
        WhereParams = MyBase.GetWherePrimaryKey()

        ' Loads with adCmdText and the parameter dictionary, and returns the base result as the
        ' success flag.
        Return MyBase.LoadFromSql(declaracao + WhereParams, parms, CommandTypeEnum.adCmdText)

    End Function

#End Region

End Class
