' Maps the table named by QuerySource, RegistroRecebiveisContrato, onto an abstract entity derived
' from SqlClientEntity, with twelve columns keyed by Num_rrc. Query building runs through three
' helpers that all write into the entity's shared Query. Where registers equality filters,
' Aggregate registers aggregate parameters, and Joins hands out JoinClause wrappers whose
' conditions live in each join's JoinParameter. For persistence, Parameters creates typed ADO
' parameters, and CreateParameters appends all twelve in a fixed order that GetInsertCommand turns
' into positional placeholders; deletion and primary-key loading bind only @Num_rrc. The
' Info-based AddNew, Insert and Alter first run ValidaDadosNotNull and then copy or pass the
' object to the base class, GetInfoData copies the current row back out, and typed and string
' accessors read and write the current row by column name.
#Region "Imports / Namespace"
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.WhereParameter
Imports System.Data
Imports System.Data.SqlClient

Imports UAUADODB

#End Region

''' <summary>
''' Must be subclassed before it can be created; Delete below builds one as
''' RegistroRecebiveisContrato. The nested clause classes reach the entity through a BusinessEntity
''' reference, so any state they add lands in the Query of the entity that created them.
''' </summary>
Public MustInherit Class _RegistroRecebiveisContrato
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Gives each column one cached equality filter. Reading a column property here registers a
    ''' WhereParameter on the entity's Query the first time and returns the same object afterwards,
    ''' so reading Where.Obra_rrc three times still yields one condition. The cache lasts until
    ''' WhereClauseReset, which also flushes the Query.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity is kept for the life of the clause, and every tear-off property reaches Query
        ''' and QuerySource through it, so one WhereClause only ever adds filters to the entity
        ''' passed here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused, so all cached column properties share one tear-off
        ''' object bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read here builds a new WhereParameter
        ''' and registers it. Reading TearOff.Num_rrc twice therefore adds two equality conditions
        ''' on Num_rrc to the Query, which is the way to put more than one condition on the same
        ''' column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_rrc() As WhereParameter
                Get
                    ' Parameters.Num_rrc builds a new BigInt parameter on every read, so this
                    ' filter does not share its parameter object with any other filter or command.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rrc, Parameters.Num_rrc, WhereParameter.Operand.Equal)
                    ' Registered against QuerySource, the table name set in the entity
                    ' constructor, so the filter is tied to RegistroRecebiveisContrato rather than
                    ' to a joined table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtEmpreendimento_rrc() As WhereParameter
                Get
                    ' Same pattern as Num_rrc; the parameter is VarChar of size 36, as declared in
                    ' Parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RefExtEmpreendimento_rrc, Parameters.RefExtEmpreendimento_rrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtContrato_rrc() As WhereParameter
                Get
                    ' Filter on RefExtContrato_rrc, bound through a VarChar parameter of size 36.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RefExtContrato_rrc, Parameters.RefExtContrato_rrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_rrc() As WhereParameter
                Get
                    ' Filter on DataCad_rrc, bound through a DateTime parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_rrc, Parameters.DataCad_rrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UserCad_rrc() As WhereParameter
                Get
                    ' Filter on UserCad_rrc; its parameter is VarChar of size 8.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UserCad_rrc, Parameters.UserCad_rrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_rrc() As WhereParameter
                Get
                    ' Filter on TipoOperacao_rrc; its parameter is VarChar of size 1.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOperacao_rrc, Parameters.TipoOperacao_rrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBody_rrc() As WhereParameter
                Get
                    ' Filter on PayloadBody_rrc, whose parameter is declared as Text with size
                    ' Int32.MaxValue; the same declaration holds for PayloadResponse_rrc and
                    ' PayloadBodyCompleto_rrc below.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBody_rrc, Parameters.PayloadBody_rrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_rrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadResponse_rrc, Parameters.PayloadResponse_rrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBodyCompleto_rrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBodyCompleto_rrc, Parameters.PayloadBodyCompleto_rrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_rrc() As WhereParameter
                Get
                    ' Filter on Empresa_rrc, bound through a SmallInt parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_rrc, Parameters.Empresa_rrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_rrc() As WhereParameter
                Get
                    ' Filter on Obra_rrc; its parameter is VarChar of size 5.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_rrc, Parameters.Obra_rrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVenda_rrc() As WhereParameter
                Get
                    ' Filter on NumVenda_rrc, bound through an Int parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVenda_rrc, Parameters.NumVenda_rrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference to the owning clause; being nested, this class can read the clause's
            ''' private _entity field directly.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	'TearOff's

        ''' <summary>
        ''' The first read goes through TearOff and registers exactly one filter, and later reads
        ''' return the cached object without touching the Query. The other column properties below
        ''' follow the same rule.
        ''' </summary>
        Public ReadOnly Property Num_rrc() As WhereParameter 
            Get
                If _Num_rrc_W Is Nothing Then
                    _Num_rrc_W = TearOff.Num_rrc
                End If
                Return _Num_rrc_W
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rrc() As WhereParameter 
            Get
                If _RefExtEmpreendimento_rrc_W Is Nothing Then
                    _RefExtEmpreendimento_rrc_W = TearOff.RefExtEmpreendimento_rrc
                End If
                Return _RefExtEmpreendimento_rrc_W
            End Get
        End Property

        Public ReadOnly Property RefExtContrato_rrc() As WhereParameter 
            Get
                If _RefExtContrato_rrc_W Is Nothing Then
                    _RefExtContrato_rrc_W = TearOff.RefExtContrato_rrc
                End If
                Return _RefExtContrato_rrc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_rrc() As WhereParameter 
            Get
                If _DataCad_rrc_W Is Nothing Then
                    _DataCad_rrc_W = TearOff.DataCad_rrc
                End If
                Return _DataCad_rrc_W
            End Get
        End Property

        Public ReadOnly Property UserCad_rrc() As WhereParameter 
            Get
                If _UserCad_rrc_W Is Nothing Then
                    _UserCad_rrc_W = TearOff.UserCad_rrc
                End If
                Return _UserCad_rrc_W
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rrc() As WhereParameter 
            Get
                If _TipoOperacao_rrc_W Is Nothing Then
                    _TipoOperacao_rrc_W = TearOff.TipoOperacao_rrc
                End If
                Return _TipoOperacao_rrc_W
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rrc() As WhereParameter 
            Get
                If _PayloadBody_rrc_W Is Nothing Then
                    _PayloadBody_rrc_W = TearOff.PayloadBody_rrc
                End If
                Return _PayloadBody_rrc_W
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rrc() As WhereParameter 
            Get
                If _PayloadResponse_rrc_W Is Nothing Then
                    _PayloadResponse_rrc_W = TearOff.PayloadResponse_rrc
                End If
                Return _PayloadResponse_rrc_W
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rrc() As WhereParameter 
            Get
                If _PayloadBodyCompleto_rrc_W Is Nothing Then
                    _PayloadBodyCompleto_rrc_W = TearOff.PayloadBodyCompleto_rrc
                End If
                Return _PayloadBodyCompleto_rrc_W
            End Get
        End Property

        Public ReadOnly Property Empresa_rrc() As WhereParameter 
            Get
                If _Empresa_rrc_W Is Nothing Then
                    _Empresa_rrc_W = TearOff.Empresa_rrc
                End If
                Return _Empresa_rrc_W
            End Get
        End Property

        Public ReadOnly Property Obra_rrc() As WhereParameter 
            Get
                If _Obra_rrc_W Is Nothing Then
                    _Obra_rrc_W = TearOff.Obra_rrc
                End If
                Return _Obra_rrc_W
            End Get
        End Property

        Public ReadOnly Property NumVenda_rrc() As WhereParameter 
            Get
                If _NumVenda_rrc_W Is Nothing Then
                    _NumVenda_rrc_W = TearOff.NumVenda_rrc
                End If
                Return _NumVenda_rrc_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed. Clearing only the cached fields would leave the old filters in
        ''' the Query. Flushing only the Query would leave the fields pointing to filters that are
        ''' no longer registered, so later reads would return them without adding anything.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_rrc_W = Nothing
            _RefExtEmpreendimento_rrc_W = Nothing
            _RefExtContrato_rrc_W = Nothing
            _DataCad_rrc_W = Nothing
            _UserCad_rrc_W = Nothing
            _TipoOperacao_rrc_W = Nothing
            _PayloadBody_rrc_W = Nothing
            _PayloadResponse_rrc_W = Nothing
            _PayloadBodyCompleto_rrc_W = Nothing
            _Empresa_rrc_W = Nothing
            _Obra_rrc_W = Nothing
            _NumVenda_rrc_W = Nothing
                ' Runs after the fields are cleared. FlushWhereParameters acts on the whole Query,
                ' so filters added straight through TearOff are dropped as well, not only the
                ' cached ones.
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' One cache per column; Nothing means no filter for that column was registered through the
        ''' cached property since the last reset.
        ''' </summary>
        Private _Num_rrc_W As WhereParameter = Nothing
        Private _RefExtEmpreendimento_rrc_W As WhereParameter = Nothing
        Private _RefExtContrato_rrc_W As WhereParameter = Nothing
        Private _DataCad_rrc_W As WhereParameter = Nothing
        Private _UserCad_rrc_W As WhereParameter = Nothing
        Private _TipoOperacao_rrc_W As WhereParameter = Nothing
        Private _PayloadBody_rrc_W As WhereParameter = Nothing
        Private _PayloadResponse_rrc_W As WhereParameter = Nothing
        Private _PayloadBodyCompleto_rrc_W As WhereParameter = Nothing
        Private _Empresa_rrc_W As WhereParameter = Nothing
        Private _Obra_rrc_W As WhereParameter = Nothing
        Private _NumVenda_rrc_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every filter built by this clause and its tear-off.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created once per entity and then reused, so the per-column caches inside persist across
    ''' reads of Where until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#Region "TearOffWhereParameter class"
#End Region	'TearOffWhereParameter class

    ''' <summary>
    ''' Backing field for Where; Nothing until the first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Cached column properties register one AggregateParameter
    ''' each on first read, the tear-off registers a new one on every read, and AggregateClauseReset
    ''' clears both the caches and the Query's aggregate list. Unlike filters, aggregates are added
    ''' without QuerySource and carry no operand.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity whose Query collects the aggregate parameters.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused by all cached column properties of this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each read constructs and registers a fresh AggregateParameter, so two reads of the same
        ''' property add two aggregates for that column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_rrc() As AggregateParameter
                Get
                    ' Built from the column name and a new typed parameter only;
                    ' AddAggregateParameter takes no table name, unlike AddWhereParemeter in the
                    ' filter tear-off.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_rrc, Parameters.Num_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtEmpreendimento_rrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefExtEmpreendimento_rrc, Parameters.RefExtEmpreendimento_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtContrato_rrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefExtContrato_rrc, Parameters.RefExtContrato_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_rrc() As AggregateParameter
                Get
                    ' Aggregate on DataCad_rrc, the DateTime column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_rrc, Parameters.DataCad_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UserCad_rrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UserCad_rrc, Parameters.UserCad_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_rrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOperacao_rrc, Parameters.TipoOperacao_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBody_rrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBody_rrc, Parameters.PayloadBody_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_rrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadResponse_rrc, Parameters.PayloadResponse_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBodyCompleto_rrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBodyCompleto_rrc, Parameters.PayloadBodyCompleto_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_rrc() As AggregateParameter
                Get
                    ' Aggregate on Empresa_rrc, the SmallInt column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_rrc, Parameters.Empresa_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_rrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_rrc, Parameters.Obra_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVenda_rrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVenda_rrc, Parameters.NumVenda_rrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning clause, used to reach its private _entity.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region	'TearOff's

        ''' <summary>
        ''' Registers one aggregate on the first read and returns the cached one after that; the
        ''' remaining column properties work the same way.
        ''' </summary>
        Public ReadOnly Property Num_rrc() As AggregateParameter 
            Get
                If _Num_rrc_W Is Nothing Then
                    _Num_rrc_W = TearOff.Num_rrc
                End If
                Return _Num_rrc_W
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rrc() As AggregateParameter 
            Get
                If _RefExtEmpreendimento_rrc_W Is Nothing Then
                    _RefExtEmpreendimento_rrc_W = TearOff.RefExtEmpreendimento_rrc
                End If
                Return _RefExtEmpreendimento_rrc_W
            End Get
        End Property

        Public ReadOnly Property RefExtContrato_rrc() As AggregateParameter 
            Get
                If _RefExtContrato_rrc_W Is Nothing Then
                    _RefExtContrato_rrc_W = TearOff.RefExtContrato_rrc
                End If
                Return _RefExtContrato_rrc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_rrc() As AggregateParameter 
            Get
                If _DataCad_rrc_W Is Nothing Then
                    _DataCad_rrc_W = TearOff.DataCad_rrc
                End If
                Return _DataCad_rrc_W
            End Get
        End Property

        Public ReadOnly Property UserCad_rrc() As AggregateParameter 
            Get
                If _UserCad_rrc_W Is Nothing Then
                    _UserCad_rrc_W = TearOff.UserCad_rrc
                End If
                Return _UserCad_rrc_W
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rrc() As AggregateParameter 
            Get
                If _TipoOperacao_rrc_W Is Nothing Then
                    _TipoOperacao_rrc_W = TearOff.TipoOperacao_rrc
                End If
                Return _TipoOperacao_rrc_W
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rrc() As AggregateParameter 
            Get
                If _PayloadBody_rrc_W Is Nothing Then
                    _PayloadBody_rrc_W = TearOff.PayloadBody_rrc
                End If
                Return _PayloadBody_rrc_W
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rrc() As AggregateParameter 
            Get
                If _PayloadResponse_rrc_W Is Nothing Then
                    _PayloadResponse_rrc_W = TearOff.PayloadResponse_rrc
                End If
                Return _PayloadResponse_rrc_W
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rrc() As AggregateParameter 
            Get
                If _PayloadBodyCompleto_rrc_W Is Nothing Then
                    _PayloadBodyCompleto_rrc_W = TearOff.PayloadBodyCompleto_rrc
                End If
                Return _PayloadBodyCompleto_rrc_W
            End Get
        End Property

        Public ReadOnly Property Empresa_rrc() As AggregateParameter 
            Get
                If _Empresa_rrc_W Is Nothing Then
                    _Empresa_rrc_W = TearOff.Empresa_rrc
                End If
                Return _Empresa_rrc_W
            End Get
        End Property

        Public ReadOnly Property Obra_rrc() As AggregateParameter 
            Get
                If _Obra_rrc_W Is Nothing Then
                    _Obra_rrc_W = TearOff.Obra_rrc
                End If
                Return _Obra_rrc_W
            End Get
        End Property

        Public ReadOnly Property NumVenda_rrc() As AggregateParameter 
            Get
                If _NumVenda_rrc_W Is Nothing Then
                    _NumVenda_rrc_W = TearOff.NumVenda_rrc
                End If
                Return _NumVenda_rrc_W
            End Get
        End Property


        ''' <summary>
        ''' Resets in the same way as WhereClauseReset. The cached fields go back to Nothing so the
        ''' next read registers again, and FlushAggregateParameters empties the Query's aggregates,
        ''' including any added straight through TearOff.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_rrc_W = Nothing
        _RefExtEmpreendimento_rrc_W = Nothing
        _RefExtContrato_rrc_W = Nothing
        _DataCad_rrc_W = Nothing
        _UserCad_rrc_W = Nothing
        _TipoOperacao_rrc_W = Nothing
        _PayloadBody_rrc_W = Nothing
        _PayloadResponse_rrc_W = Nothing
        _PayloadBodyCompleto_rrc_W = Nothing
        _Empresa_rrc_W = Nothing
        _Obra_rrc_W = Nothing
        _NumVenda_rrc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Per-column caches; Nothing means no aggregate was registered through the cached property
        ''' since the last reset.
        ''' </summary>
        Private _Num_rrc_W As AggregateParameter = Nothing
        Private _RefExtEmpreendimento_rrc_W As AggregateParameter = Nothing
        Private _RefExtContrato_rrc_W As AggregateParameter = Nothing
        Private _DataCad_rrc_W As AggregateParameter = Nothing
        Private _UserCad_rrc_W As AggregateParameter = Nothing
        Private _TipoOperacao_rrc_W As AggregateParameter = Nothing
        Private _PayloadBody_rrc_W As AggregateParameter = Nothing
        Private _PayloadResponse_rrc_W As AggregateParameter = Nothing
        Private _PayloadBodyCompleto_rrc_W As AggregateParameter = Nothing
        Private _Empresa_rrc_W As AggregateParameter = Nothing
        Private _Obra_rrc_W As AggregateParameter = Nothing
        Private _NumVenda_rrc_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily created and reused, so aggregate caches live as long as the entity or until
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

#Region "TearOffAggregateParameter class"
#End Region	'TearOffAggregateParameter class

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter rather than the entity. Conditions are kept in the JoinParameter's
    ''' JoinConditions dictionary, keyed by column name. Every path that adds one (tear-off, cached
    ''' property or AddJoinCondition) checks that key first, so a name is registered at most once
    ''' per join.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is the only state shared with the query; clearing or adding conditions
        ''' here changes that join directly.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Receives the JoinParameter itself instead of this clause, so the tear-off and this
        ''' clause always work on the same dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each property returns the condition already stored under the column's name. When the key
        ''' is absent, it creates an Equal condition and adds it. Repeated reads therefore return
        ''' one condition per column, unlike the Where tear-off.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property Num_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The key is the plain column name, the same key AddJoinCondition builds when
                    ' its FromJoinClause argument is Nothing, so both paths find each other's
                    ' condition.
                    If Not Me._clause.JoinConditions.ContainsKey("Num_rrc") Then
                        ' The last argument is the literal RegistroRecebiveisContrato, the same
                        ' text the entity constructor assigns to QuerySource; the two must be
                        ' changed together.
                        where = New JoinCondition("Num_rrc", Parameters.Num_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        ' An existing condition is returned as stored, with whatever operand it
                        ' was created with.
                        where =  Me._clause.JoinConditions("Num_rrc")
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtEmpreendimento_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("RefExtEmpreendimento_rrc") Then
                        where = New JoinCondition("RefExtEmpreendimento_rrc", Parameters.RefExtEmpreendimento_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where =  Me._clause.JoinConditions("RefExtEmpreendimento_rrc")
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtContrato_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("RefExtContrato_rrc") Then
                        where = New JoinCondition("RefExtContrato_rrc", Parameters.RefExtContrato_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where =  Me._clause.JoinConditions("RefExtContrato_rrc")
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("DataCad_rrc") Then
                        where = New JoinCondition("DataCad_rrc", Parameters.DataCad_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where =  Me._clause.JoinConditions("DataCad_rrc")
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UserCad_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("UserCad_rrc") Then
                        where = New JoinCondition("UserCad_rrc", Parameters.UserCad_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where =  Me._clause.JoinConditions("UserCad_rrc")
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("TipoOperacao_rrc") Then
                        where = New JoinCondition("TipoOperacao_rrc", Parameters.TipoOperacao_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where =  Me._clause.JoinConditions("TipoOperacao_rrc")
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBody_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PayloadBody_rrc") Then
                        where = New JoinCondition("PayloadBody_rrc", Parameters.PayloadBody_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where =  Me._clause.JoinConditions("PayloadBody_rrc")
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PayloadResponse_rrc") Then
                        where = New JoinCondition("PayloadResponse_rrc", Parameters.PayloadResponse_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where =  Me._clause.JoinConditions("PayloadResponse_rrc")
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBodyCompleto_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PayloadBodyCompleto_rrc") Then
                        where = New JoinCondition("PayloadBodyCompleto_rrc", Parameters.PayloadBodyCompleto_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where =  Me._clause.JoinConditions("PayloadBodyCompleto_rrc")
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("Empresa_rrc") Then
                        where = New JoinCondition("Empresa_rrc", Parameters.Empresa_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where =  Me._clause.JoinConditions("Empresa_rrc")
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("Obra_rrc") Then
                        where = New JoinCondition("Obra_rrc", Parameters.Obra_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where =  Me._clause.JoinConditions("Obra_rrc")
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVenda_rrc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("NumVenda_rrc") Then
                        where = New JoinCondition("NumVenda_rrc", Parameters.NumVenda_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisContrato")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where =  Me._clause.JoinConditions("NumVenda_rrc")
                    End If

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary every property reads and fills.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
#End Region	'TearOff's

        ''' <summary>
        ''' Delegates to the JoinParameter, adding a column of the joined table to the result
        ''' columns; ClearResultColumn removes them again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The _J fields are set back to Nothing here, so a column property read after this call
        ''' registers a new condition in the JoinParameter.
        ''' </summary>
        Protected Sub ClearJoinConditions() 
            ' Removes every condition of this join, including those AddJoinCondition stored under
            ' bracketed names, which have no cached field here.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_rrc_J = Nothing
            Me._RefExtEmpreendimento_rrc_J = Nothing
            Me._RefExtContrato_rrc_J = Nothing
            Me._DataCad_rrc_J = Nothing
            Me._UserCad_rrc_J = Nothing
            Me._TipoOperacao_rrc_J = Nothing
            Me._PayloadBody_rrc_J = Nothing
            Me._PayloadResponse_rrc_J = Nothing
            Me._PayloadBodyCompleto_rrc_J = Nothing
            Me._Empresa_rrc_J = Nothing
            Me._Obra_rrc_J = Nothing
            Me._NumVenda_rrc_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition registered under the computed column name and creates it only when
        ''' absent. The Operand argument is used only on creation: if a condition under that name
        ''' exists, it comes back unchanged even when another operand is passed. The new condition's
        ''' last argument is Nothing, unlike the tear-off's table literal.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Operand = Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnFullname As String

            If FromJoinClause Is Nothing Then
                ' Without a source clause, the key is the parameter name with every @ removed. For
                ' example, Parameters.Obra_rrc gives Obra_rrc, the same key the Obra_rrc tear-off
                ' uses.
                ColumnFullname = ColumnParameter.Name.Replace("@","")
            Else
                ' With a source clause, the key qualifies the column by that clause's join alias:
                ' alias X and Parameters.Obra_rrc give [X].[Obra_rrc]. Reading _joinparameter of
                ' another instance works because both objects are JoinClause.
                ColumnFullname = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            Dim _join As JoinCondition = Nothing

            ' Repeated calls with the same name and source alias return this stored condition, so
            ' a join never gets the same column condition twice through this method.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnFullname) Then
                _join = Me._joinparameter.JoinConditions(ColumnFullname)
            Else

                _join = New JoinCondition(ColumnFullname, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_join)
            
            End If

            Return _join

        End Function

		''' <summary>
		''' Caches the tear-off result; the tear-off already deduplicates by key, and
		''' ClearJoinConditions resets this cache. The other column properties behave the same.
		''' </summary>
		Public ReadOnly Property Num_rrc() As JoinCondition 
            Get
                If _Num_rrc_J Is Nothing Then
                    _Num_rrc_J = TearOff.Num_rrc
                End If
                Return _Num_rrc_J
            End Get
        End Property

		Public ReadOnly Property RefExtEmpreendimento_rrc() As JoinCondition 
            Get
                If _RefExtEmpreendimento_rrc_J Is Nothing Then
                    _RefExtEmpreendimento_rrc_J = TearOff.RefExtEmpreendimento_rrc
                End If
                Return _RefExtEmpreendimento_rrc_J
            End Get
        End Property

		Public ReadOnly Property RefExtContrato_rrc() As JoinCondition 
            Get
                If _RefExtContrato_rrc_J Is Nothing Then
                    _RefExtContrato_rrc_J = TearOff.RefExtContrato_rrc
                End If
                Return _RefExtContrato_rrc_J
            End Get
        End Property

		Public ReadOnly Property DataCad_rrc() As JoinCondition 
            Get
                If _DataCad_rrc_J Is Nothing Then
                    _DataCad_rrc_J = TearOff.DataCad_rrc
                End If
                Return _DataCad_rrc_J
            End Get
        End Property

		Public ReadOnly Property UserCad_rrc() As JoinCondition 
            Get
                If _UserCad_rrc_J Is Nothing Then
                    _UserCad_rrc_J = TearOff.UserCad_rrc
                End If
                Return _UserCad_rrc_J
            End Get
        End Property

		Public ReadOnly Property TipoOperacao_rrc() As JoinCondition 
            Get
                If _TipoOperacao_rrc_J Is Nothing Then
                    _TipoOperacao_rrc_J = TearOff.TipoOperacao_rrc
                End If
                Return _TipoOperacao_rrc_J
            End Get
        End Property

		Public ReadOnly Property PayloadBody_rrc() As JoinCondition 
            Get
                If _PayloadBody_rrc_J Is Nothing Then
                    _PayloadBody_rrc_J = TearOff.PayloadBody_rrc
                End If
                Return _PayloadBody_rrc_J
            End Get
        End Property

		Public ReadOnly Property PayloadResponse_rrc() As JoinCondition 
            Get
                If _PayloadResponse_rrc_J Is Nothing Then
                    _PayloadResponse_rrc_J = TearOff.PayloadResponse_rrc
                End If
                Return _PayloadResponse_rrc_J
            End Get
        End Property

		Public ReadOnly Property PayloadBodyCompleto_rrc() As JoinCondition 
            Get
                If _PayloadBodyCompleto_rrc_J Is Nothing Then
                    _PayloadBodyCompleto_rrc_J = TearOff.PayloadBodyCompleto_rrc
                End If
                Return _PayloadBodyCompleto_rrc_J
            End Get
        End Property

		Public ReadOnly Property Empresa_rrc() As JoinCondition 
            Get
                If _Empresa_rrc_J Is Nothing Then
                    _Empresa_rrc_J = TearOff.Empresa_rrc
                End If
                Return _Empresa_rrc_J
            End Get
        End Property

		Public ReadOnly Property Obra_rrc() As JoinCondition 
            Get
                If _Obra_rrc_J Is Nothing Then
                    _Obra_rrc_J = TearOff.Obra_rrc
                End If
                Return _Obra_rrc_J
            End Get
        End Property

		Public ReadOnly Property NumVenda_rrc() As JoinCondition 
            Get
                If _NumVenda_rrc_J Is Nothing Then
                    _NumVenda_rrc_J = TearOff.NumVenda_rrc
                End If
                Return _NumVenda_rrc_J
            End Get
        End Property


		''' <summary>
		''' Per-column caches; Nothing after construction or after ClearJoinConditions.
		''' </summary>
		Private _Num_rrc_J As JoinCondition = Nothing
		Private _RefExtEmpreendimento_rrc_J As JoinCondition = Nothing
		Private _RefExtContrato_rrc_J As JoinCondition = Nothing
		Private _DataCad_rrc_J As JoinCondition = Nothing
		Private _UserCad_rrc_J As JoinCondition = Nothing
		Private _TipoOperacao_rrc_J As JoinCondition = Nothing
		Private _PayloadBody_rrc_J As JoinCondition = Nothing
		Private _PayloadResponse_rrc_J As JoinCondition = Nothing
		Private _PayloadBodyCompleto_rrc_J As JoinCondition = Nothing
		Private _Empresa_rrc_J As JoinCondition = Nothing
		Private _Obra_rrc_J As JoinCondition = Nothing
		Private _NumVenda_rrc_J As JoinCondition = Nothing

            ''' <summary>
            ''' Dim at class level declares a private field; AddJoinCondition reads it on another
            ''' JoinClause to get that join's alias.
            ''' </summary>
            Dim _joinparameter As JoinParameter
            Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Indexes the entity's joins by alias and wraps each hit in a JoinClause.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every lookup, so its _J caches and tear-off are
                    ' not kept between two reads of the same alias. Conditions still are not
                    ' duplicated, because each wrapper checks the shared JoinConditions dictionary
                    ' first.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing, so callers must test the result before
                    ' reading a column property.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region 'Join Clause

#Region "Fields Ref"
    Private Class MyFields

        Public Property Num_rrc As Field
        Public Property RefExtEmpreendimento_rrc As Field
        Public Property RefExtContrato_rrc As Field
        Public Property DataCad_rrc As Field
        Public Property UserCad_rrc As Field
        Public Property TipoOperacao_rrc As Field
        Public Property PayloadBody_rrc As Field
        Public Property PayloadResponse_rrc As Field
        Public Property PayloadBodyCompleto_rrc As Field
        Public Property Empresa_rrc As Field
        Public Property Obra_rrc As Field
        Public Property NumVenda_rrc As Field
    End Class

    Private fields As New MyFields()
#End Region

    ''' <summary>
    ''' QuerySource is set before anything else can use it; the SQL builders, LoadAll,
    ''' LoadByPrimaryKey and filter registration all read it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "RegistroRecebiveisContrato"
    End Sub

#Region "Add New"
    ''' <summary>
    ''' Adds an empty row by calling the base directly; the Info overload below validates and fills
    ''' the row as well.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Load all RegistroRecebiveisContratoInfo.
    ''' </summary>
    ''' <returns>Returns a bool</returns>
    Public Function LoadAll() As Boolean

        ' No parameters are bound, so the whole table is loaded into the entity.
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)    

    End Function

    ''' <summary>
    ''' Loads an RegistroRecebiveisContratoInfo object.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_rrc As Long) As Boolean
    
        ' The dictionary key will be the @Num_rrc Parameter object and the value the requested
        ' key; LoadFromSql receives the dictionary together with the text.
        Dim parameters As New ListDictionary() 
        Dim ConcatenateSQL As String = ""

        parameters.Add(_RegistroRecebiveisContrato.Parameters.Num_rrc, Num_rrc)
        ' The declaration text built from the parameters is placed in front of the SELECT. The
        ' final statement reads: declaration, then SELECT * FROM [RegistroRecebiveisContrato]
        ' WHERE, then the base class's primary-key condition.
        Dim declaracaoDeParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        Dim WhereTemp As String = ""
        ' ConcatenateSQL is still empty here, so nothing follows WHERE until the primary-key text
        ' is appended on the next lines.
        declaracaoDeParametros += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & ConcatenateSQL
        ' The condition text comes from the base class; the only parameter bound for it is
        ' @Num_rrc.
        WhereTemp =  MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(declaracaoDeParametros & WhereTemp, parameters)

    End Function


#End Region

#Region "Column Names"
    ''' <summary>
    ''' Cache for ColumnNamesCOM; it stays Nothing until the first call.
    ''' </summary>
    Private aos As RegistroRecebiveisContratoColumnNames

    ''' <summary>
    '''  Returns a reference to the Column Names
    ''' </summary>
    Public Function ColumnNamesCOM() As RegistroRecebiveisContratoColumnNames
        ' Created on the first call, so every later call returns the same instance.
        If aos Is Nothing Then
            aos = New RegistroRecebiveisContratoColumnNames()
        End If
        Return aos
    End Function

    ''' <summary>
    '''  Returns a reference to the Column Names
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        ''' <summary>
        ''' Each value equals its member name and must match both the database column and the
        ''' Parameters name without @. GetInsertCommand builds the column list from parameter names,
        ''' while the accessors and filters use these constants.
        ''' </summary>
        Public Const Num_rrc As String  = "Num_rrc"
        Public Const RefExtEmpreendimento_rrc As String  = "RefExtEmpreendimento_rrc"
        Public Const RefExtContrato_rrc As String  = "RefExtContrato_rrc"
        Public Const DataCad_rrc As String  = "DataCad_rrc"
        Public Const UserCad_rrc As String  = "UserCad_rrc"
        Public Const TipoOperacao_rrc As String  = "TipoOperacao_rrc"
        Public Const PayloadBody_rrc As String  = "PayloadBody_rrc"
        Public Const PayloadResponse_rrc As String  = "PayloadResponse_rrc"
        Public Const PayloadBodyCompleto_rrc As String  = "PayloadBodyCompleto_rrc"
        Public Const Empresa_rrc As String  = "Empresa_rrc"
        Public Const Obra_rrc As String  = "Obra_rrc"
        Public Const NumVenda_rrc As String  = "NumVenda_rrc"

    End Class

    ''' <summary>
    '''  Return references to the columns in the query.
    ''' </summary>
    <ComClass()> Public Class RegistroRecebiveisContratoColumnNames
        
        ''' <summary>
        ''' ColumnNames is marked ComVisible(False) and holds constants, so this ComClass wrapper
        ''' returns the same strings through instance properties for COM callers.
        ''' </summary>
        Public ReadOnly Property Num_rrc As String 
            Get
                Return ColumnNames.Num_rrc
            End Get
        End Property
        
        Public ReadOnly Property RefExtEmpreendimento_rrc As String 
            Get
                Return ColumnNames.RefExtEmpreendimento_rrc
            End Get
        End Property
        
        Public ReadOnly Property RefExtContrato_rrc As String 
            Get
                Return ColumnNames.RefExtContrato_rrc
            End Get
        End Property
        
        Public ReadOnly Property DataCad_rrc As String 
            Get
                Return ColumnNames.DataCad_rrc
            End Get
        End Property
        
        Public ReadOnly Property UserCad_rrc As String 
            Get
                Return ColumnNames.UserCad_rrc
            End Get
        End Property
        
        Public ReadOnly Property TipoOperacao_rrc As String 
            Get
                Return ColumnNames.TipoOperacao_rrc
            End Get
        End Property
        
        Public ReadOnly Property PayloadBody_rrc As String 
            Get
                Return ColumnNames.PayloadBody_rrc
            End Get
        End Property
        
        Public ReadOnly Property PayloadResponse_rrc As String 
            Get
                Return ColumnNames.PayloadResponse_rrc
            End Get
        End Property
        
        Public ReadOnly Property PayloadBodyCompleto_rrc As String 
            Get
                Return ColumnNames.PayloadBodyCompleto_rrc
            End Get
        End Property
        
        Public ReadOnly Property Empresa_rrc As String 
            Get
                Return ColumnNames.Empresa_rrc
            End Get
        End Property
        
        Public ReadOnly Property Obra_rrc As String 
            Get
                Return ColumnNames.Obra_rrc
            End Get
        End Property
        
        Public ReadOnly Property NumVenda_rrc As String 
            Get
                Return ColumnNames.NumVenda_rrc
            End Get
        End Property
        
    End Class
#End Region

#Region "Where Clause"
#End Region

#Region "Aggregate Clause"
#End Region

#Region "SqlClauses"

    ''' <summary>
    ''' Appends all twelve parameters through CreateParameters, then walks them once to build the
    ''' column list and an equal number of ? placeholders. Column order and placeholder order
    ''' therefore always match the parameter order. With the current list, the text becomes INSERT
    ''' INTO [RegistroRecebiveisContrato] ([Num_rrc],[RefExtEmpreendimento_rrc],…,[NumVenda_rrc])
    ''' VALUES (?,…,?), with twelve of each and Num_rrc included.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()            
        Dim sbColumns As StringBuilder = New StringBuilder  
        Dim sbParameters As StringBuilder = New StringBuilder
               
		' adCmdText tells ADO that the command text is a SQL statement rather than a table or
		' stored procedure name.
		cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            sbColumns.Append("[")
            ' The column name is the parameter name with @ removed, so @Num_rrc becomes [Num_rrc].
            sbColumns.Append(p.Name.Replace("@", ""))
            sbColumns.Append("],")
            sbParameters.Append("?,")
        Next

		' ToString(0, Length - 1) drops the trailing comma each builder ends with. It relies on at
		' least one parameter being present, which CreateParameters provides.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource, sbColumns.ToString(0, sbColumns.Length - 1), _
		sbParameters.ToString(0, sbParameters.Length - 1))

        Return cmd    

    End Function

    ''' <summary>
    ''' Binds the same twelve parameters in the same order as the insert; the SQL text itself comes
    ''' from GetSQLUpdate in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
    
	 Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' GetSQLUpdate receives the collection after all parameters are appended, so it sees all
        ' twelve.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd        
    End Function

    Protected Overrides Function GetDeleteCommand() As Command

        Dim cmd As Command
        Dim sb As StringBuilder = New StringBuilder()
       
        cmd = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_rrc)

        ' The declaration text must be assigned first, because the DELETE statement is then
        ' appended with +=; swapping the two lines would overwrite the declaration.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return CType(cmd, Command)
    End Function

    ''' <summary>
    ''' Sets the fixed order used by both insert and update, and a column's place here decides its
    ''' position in the INSERT column list. Adding a column means adding its Parameters property,
    ''' ColumnNames constant and accessors as well. Each Parameters property builds a new object on
    ''' every read, so commands never share parameter instances.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

    
        cmd.Parameters.Append(Parameters.Num_rrc)
		
        cmd.Parameters.Append(Parameters.RefExtEmpreendimento_rrc)
		
        cmd.Parameters.Append(Parameters.RefExtContrato_rrc)
		
        cmd.Parameters.Append(Parameters.DataCad_rrc)
		
        cmd.Parameters.Append(Parameters.UserCad_rrc)
		
        cmd.Parameters.Append(Parameters.TipoOperacao_rrc)
		
        cmd.Parameters.Append(Parameters.PayloadBody_rrc)
		
        cmd.Parameters.Append(Parameters.PayloadResponse_rrc)
		
        cmd.Parameters.Append(Parameters.PayloadBodyCompleto_rrc)
		
        cmd.Parameters.Append(Parameters.Empresa_rrc)
		
        cmd.Parameters.Append(Parameters.Obra_rrc)
		
        cmd.Parameters.Append(Parameters.NumVenda_rrc)
		

    End Sub
	

    ''' <summary>
    ''' The key is the single column Num_rrc; LoadByPrimaryKey and the Delete overloads likewise
    ''' take only that value.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String(){ColumnNames.Num_rrc}

    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Every property calls CriaADODBAParameter on each read, so each caller gets its own
    ''' parameter. Names are the column names with a leading @. SQL types line up with the typed
    ''' accessors: BigInt with Long, SmallInt with Int16, Int with Int32, DateTime with DateTime,
    ''' and character types with String.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        
        Public Shared ReadOnly Property Num_rrc As Parameter
            Get
                ' Fixed-size types are given size 0; only the character and text types carry a
                ' length.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_rrc", SqlDbType.BigInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property RefExtEmpreendimento_rrc As Parameter
            Get
                ' Length 36, the same as RefExtContrato_rrc.
                Return UAUADODBUtil.CriaADODBAParameter("@RefExtEmpreendimento_rrc", SqlDbType.VarChar, 36)
            End Get
        End Property
        
        Public Shared ReadOnly Property RefExtContrato_rrc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RefExtContrato_rrc", SqlDbType.VarChar, 36)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCad_rrc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rrc", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UserCad_rrc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UserCad_rrc", SqlDbType.VarChar, 8)
            End Get
        End Property
        
        Public Shared ReadOnly Property TipoOperacao_rrc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoOperacao_rrc", SqlDbType.VarChar, 1)
            End Get
        End Property
        
        Public Shared ReadOnly Property PayloadBody_rrc As Parameter
            Get
                ' Text with size Int32.MaxValue, the largest value an Int32 holds, as for the two
                ' other payload columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadBody_rrc", SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property
        
        Public Shared ReadOnly Property PayloadResponse_rrc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadResponse_rrc", SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property
        
        Public Shared ReadOnly Property PayloadBodyCompleto_rrc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadBodyCompleto_rrc", SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property
        
        Public Shared ReadOnly Property Empresa_rrc As Parameter
            Get
                ' SmallInt, read and written as Int16 by Empresa_rrc.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_rrc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Obra_rrc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_rrc", SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumVenda_rrc As Parameter
            Get
                ' Int, read and written as Int32 by NumVenda_rrc.
                Return UAUADODBUtil.CriaADODBAParameter("@NumVenda_rrc", SqlDbType.Int, 0)
            End Get
        End Property
        
    End Class
#End Region	

#Region "Query Counters"
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index. An index at or past RowCount leaves the cursor
    ''' on the last row; zero or a negative index leaves it on the first row. With RowCount 3, Index
    ''' 2 makes two MoveNext calls and lands on the third row, while Index 5 makes two and ends on
    ''' the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With RowCount 0, Index 0 already takes this branch; the loop range 0 to -2 is empty, so
        ' only Rewind runs. With RowCount 1 the range is 0 to -1, also empty, which leaves the
        ' cursor on the only row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        ElseIf Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        MyBase.Rewind()

        ' The bound Index - 1 gives exactly Index moves: Index 1 makes one MoveNext and lands on
        ' the second row.
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub
#End Region

#Region "Join Methods"
    ''' <summary>
    ''' Created on first read and handed to the Query through SetJoins only then. Later reads return
    ''' that same list, so aliases added to it stay on the list the Query was given.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query().SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Validação Dados"
    ''' <summary>
   ''' Verifica se os parametros a serem inseridos no banco de dados estão de acordo com as normas do banco.
   ''' </summary>
	Private Sub ValidaDados(ByVal objRegistroRecebiveisContratoInfo As RegistroRecebiveisContratoInfo)
		' Throw without an argument rethrows the caught exception unchanged, so callers see the
		' ExceptionValoresInvalidos raised by ValidaDadosNotNull as is.
		Try
			ValidaDadosNotNull(objRegistroRecebiveisContratoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

   Private Sub ValidaDELETE(ByVal Num_rrc As Long)
   End Sub

   ''' <summary>
   ''' Collects the name of each required field that is Nothing, each followed by a comma, and
   ''' raises one exception with the whole list. If RefExtContrato_rrc and Obra_rrc are both
   ''' Nothing, the list is RefExtContrato_rrc,Obra_rrc, with the trailing comma. Num_rrc,
   ''' Empresa_rrc and NumVenda_rrc are not checked, and an empty string passes because only Nothing
   ''' is tested.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objRegistroRecebiveisContratoInfo As RegistroRecebiveisContratoInfo)
      
      Dim LISTA_ERROS As String = ""
      
      Try
               
      If objRegistroRecebiveisContratoInfo.RefExtEmpreendimento_rrc Is Nothing Then
         LISTA_ERROS += "RefExtEmpreendimento_rrc,"
      End If
      
      If objRegistroRecebiveisContratoInfo.RefExtContrato_rrc Is Nothing Then
         LISTA_ERROS += "RefExtContrato_rrc,"
      End If
      
      If objRegistroRecebiveisContratoInfo.DataCad_rrc = "#12:00:00 AM#" Then
         LISTA_ERROS += "DataCad_rrc,"
      End If
      
      If objRegistroRecebiveisContratoInfo.UserCad_rrc Is Nothing Then
         LISTA_ERROS += "UserCad_rrc,"
      End If
      
      If objRegistroRecebiveisContratoInfo.TipoOperacao_rrc Is Nothing Then
         LISTA_ERROS += "TipoOperacao_rrc,"
      End If
      
      If objRegistroRecebiveisContratoInfo.PayloadBody_rrc Is Nothing Then
         LISTA_ERROS += "PayloadBody_rrc,"
      End If
      
      If objRegistroRecebiveisContratoInfo.PayloadResponse_rrc Is Nothing Then
         LISTA_ERROS += "PayloadResponse_rrc,"
      End If
      
      If objRegistroRecebiveisContratoInfo.PayloadBodyCompleto_rrc Is Nothing Then
         LISTA_ERROS += "PayloadBodyCompleto_rrc,"
      End If
      
      If objRegistroRecebiveisContratoInfo.Obra_rrc Is Nothing Then
         LISTA_ERROS += "Obra_rrc,"
      End If
      
            ' Tested only after every field is checked, so one exception reports all missing
            ' fields instead of only the first.
            If LISTA_ERROS <> "" Then
                ' The second argument is the comma-separated list built above; the first is an
                ' empty string.
                Throw New ExceptionValoresInvalidos("", LISTA_ERROS)
            End If
               
      Catch ex As Exception
         Throw
      End Try

   End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Adiciona um novo RegistroRecebiveisContratoInfo no banco de dados.
    ''' </summary>
    ''' <param name="objRegistroRecebiveisContratoInfo">Objeto que deve ser adicionado.</param>
    Public Overloads Sub AddNew(ByVal objRegistroRecebiveisContratoInfo As RegistroRecebiveisContratoInfo)
        Try

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''' Efetua validacoes de Chave e/ou Valores Necessarios
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ValidaDados(objRegistroRecebiveisContratoInfo)

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''Se a tabela estiver vazia ele ja pode dar um Addnew
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If Me.RowCount <> 0 Then
                'Testa se eh um AddNew ou um Update
                MyBase.FindByPrimaryKey(objRegistroRecebiveisContratoInfo)

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                '''Se nao encontrou registro, adiciona um novo
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If Me.DefaultView.EOF Then
                    ' A new row is added only when the key lookup ends at EOF. Otherwise no row is
                    ' added, and the assignments below write to the row the cursor is on after
                    ' FindByPrimaryKey.
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded, the lookup is skipped and a new row is added directly.
                MyBase.AddNew()
            End If

            ' All twelve fields, key included, go through the Overridable typed setters, so an
            ' override in a derived class also sees these writes.
            Me.Num_rrc = objRegistroRecebiveisContratoInfo.Num_rrc
            Me.RefExtEmpreendimento_rrc = objRegistroRecebiveisContratoInfo.RefExtEmpreendimento_rrc
            Me.RefExtContrato_rrc = objRegistroRecebiveisContratoInfo.RefExtContrato_rrc
            Me.DataCad_rrc = objRegistroRecebiveisContratoInfo.DataCad_rrc
            Me.UserCad_rrc = objRegistroRecebiveisContratoInfo.UserCad_rrc
            Me.TipoOperacao_rrc = objRegistroRecebiveisContratoInfo.TipoOperacao_rrc
            Me.PayloadBody_rrc = objRegistroRecebiveisContratoInfo.PayloadBody_rrc
            Me.PayloadResponse_rrc = objRegistroRecebiveisContratoInfo.PayloadResponse_rrc
            Me.PayloadBodyCompleto_rrc = objRegistroRecebiveisContratoInfo.PayloadBodyCompleto_rrc
            Me.Empresa_rrc = objRegistroRecebiveisContratoInfo.Empresa_rrc
            Me.Obra_rrc = objRegistroRecebiveisContratoInfo.Obra_rrc
            Me.NumVenda_rrc = objRegistroRecebiveisContratoInfo.NumVenda_rrc

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the Info object to the base Insert; unlike AddNew, it does not copy
    ''' values into the current row here.
    ''' </summary>
    Public Sub Insert(ByVal objRegistroRecebiveisContratoInfo As RegistroRecebiveisContratoInfo)
        Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''' Efetua validacoes de Chave e/ou Valores Necessarios
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ValidaDados(objRegistroRecebiveisContratoInfo)

            MyBase.Insert(objRegistroRecebiveisContratoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as Insert, passing the validated object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objRegistroRecebiveisContratoInfo As RegistroRecebiveisContratoInfo)
        Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''' Efetua validacoes de Chave e/ou Valores Necessarios
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ValidaDados(objRegistroRecebiveisContratoInfo)

            MyBase.Alter(objRegistroRecebiveisContratoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
   ''' <summary>
   ''' Wraps the key in an Info object whose other fields keep their defaults and hands it to the
   ''' Info overload, which does the deletion.
   ''' </summary>
   Public Sub Delete(ByVal Num_rrc As Long)

      Try
         ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      ''' Efetua validacoes de Chave e/ou Valores Necessarios
         ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
         ValidaDELETE(Num_rrc)

         Dim objRegistroRecebiveisContratoInfo As New RegistroRecebiveisContratoInfo()

         objRegistroRecebiveisContratoInfo.Num_rrc = Num_rrc

         Delete(objRegistroRecebiveisContratoInfo)

      Catch ex As Exception
         Throw
      End Try
   End Sub
   
    ''' <summary>
    ''' After the base delete, if rows are still loaded, the key is searched again; a match means
    ''' another loaded row shares the key, and that row is deleted and accepted too. Only one
    ''' further row is removed per call: the one FindByPrimaryKey lands on. Cursor position and
    ''' filter are saved before the search and restored after it.
    ''' </summary>
    Public Sub Delete(ByVal objRegistroRecebiveisContratoInfo As RegistroRecebiveisContratoInfo)

        Dim RegistroRecebiveisContratoADO As New RegistroRecebiveisContrato()
        
        Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''' Efetua validacoes de Chave e/ou Valores Necessarios
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ValidaDELETE(objRegistroRecebiveisContratoInfo.Num_rrc)


            'Delete
            MyBase.Delete(objRegistroRecebiveisContratoInfo)

            If Me.RowCount <> 0 Then

                ''''''''''''''''''''''''''''''''''''''''''''''''''''
                'Arquiva a posição do cursor que está antes do delet
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh Info carrying only the key, so the search matches on Num_rrc alone.
                Dim LocalRegistroRecebiveisContratoInfo As New RegistroRecebiveisContratoInfo

                LocalRegistroRecebiveisContratoInfo.Num_rrc = objRegistroRecebiveisContratoInfo.Num_rrc
                MyBase.FindByPrimaryKey(LocalRegistroRecebiveisContratoInfo)

                'Se encontrou AINDA o registro, então, tem 2 ou mais com
                ' a msm PK.Deleta apenas o que está no momento no recordset
                If Not Me.DefaultView.EOF Then
                    'Se encontrou mais o registro, deleta de novo.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepts the change for the current row only, matching the adAffectCurrent
                    ' delete above.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restores what ArmazenarPosicaoEFiltro saved; both calls sit inside the RowCount
                ' test, so the restore runs only when a position was saved.
                Me.RestaurarPosicaoFiltro()
            End If
            ''''''''''''''''''''''''''''''''''''''''''''''''''''

         Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Get Info"
    ''' <summary>
    ''' Copies the current row into a new Info object using the same twelve fields AddNew copies the
    ''' other way, so passing the result to AddNew writes the same values back.
    ''' </summary>
    Public Function GetInfoData() As RegistroRecebiveisContratoInfo
        Dim objRegistroRecebiveisContratoInfo As New RegistroRecebiveisContratoInfo()
        ' The test is false when BOF or EOF is true, that is, when there is no current row. In
        ' that case an Info object with default values is returned rather than Nothing.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objRegistroRecebiveisContratoInfo.Num_rrc = Me.Num_rrc
            objRegistroRecebiveisContratoInfo.RefExtEmpreendimento_rrc = Me.RefExtEmpreendimento_rrc
            objRegistroRecebiveisContratoInfo.RefExtContrato_rrc = Me.RefExtContrato_rrc
            objRegistroRecebiveisContratoInfo.DataCad_rrc = Me.DataCad_rrc
            objRegistroRecebiveisContratoInfo.UserCad_rrc = Me.UserCad_rrc
            objRegistroRecebiveisContratoInfo.TipoOperacao_rrc = Me.TipoOperacao_rrc
            objRegistroRecebiveisContratoInfo.PayloadBody_rrc = Me.PayloadBody_rrc
            objRegistroRecebiveisContratoInfo.PayloadResponse_rrc = Me.PayloadResponse_rrc
            objRegistroRecebiveisContratoInfo.PayloadBodyCompleto_rrc = Me.PayloadBodyCompleto_rrc
            objRegistroRecebiveisContratoInfo.Empresa_rrc = Me.Empresa_rrc
            objRegistroRecebiveisContratoInfo.Obra_rrc = Me.Obra_rrc
            objRegistroRecebiveisContratoInfo.NumVenda_rrc = Me.NumVenda_rrc

        End If
        Return objRegistroRecebiveisContratoInfo
    End Function
#End Region

#Region "Helper Properties"

    ''' <summary>
    ''' String view of Num_rrc in which the empty string stands for a database null. A null column
    ''' reads as String.Empty, and assigning String.Empty sets the column null. In VB, Nothing
    ''' compares equal to an empty string, so assigning Nothing also sets null. The other s_
    ''' properties follow the same rule.
    ''' </summary>
    Public Overridable Property s_Num_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_rrc) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(ColumnNames.Num_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_rrc)
            Else
                ' Any other text is converted by SetLongAsString and stored through the
                ' Overridable Num_rrc setter.
                Me.Num_rrc = MyBase.SetLongAsString(ColumnNames.Num_rrc, value)
            End If
        End Set
    End Property

    Public Overridable Property s_RefExtEmpreendimento_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.RefExtEmpreendimento_rrc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.RefExtEmpreendimento_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.RefExtEmpreendimento_rrc)
            Else
                Me.RefExtEmpreendimento_rrc = MyBase.SetStringAsString(ColumnNames.RefExtEmpreendimento_rrc, value)
            End If
        End Set
    End Property

    Public Overridable Property s_RefExtContrato_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.RefExtContrato_rrc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.RefExtContrato_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.RefExtContrato_rrc)
            Else
                Me.RefExtContrato_rrc = MyBase.SetStringAsString(ColumnNames.RefExtContrato_rrc, value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_rrc) Then
                Return String.Empty
            Else
                ' The text form is whatever the base GetDateTimeAsString produces for the stored
                ' value.
                Return MyBase.GetDateTimeAsString(ColumnNames.DataCad_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_rrc)
            Else
                ' Converted back with SetDateTimeAsString before going through the DataCad_rrc
                ' setter.
                Me.DataCad_rrc = MyBase.SetDateTimeAsString(ColumnNames.DataCad_rrc, value)
            End If
        End Set
    End Property

    Public Overridable Property s_UserCad_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.UserCad_rrc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.UserCad_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UserCad_rrc)
            Else
                Me.UserCad_rrc = MyBase.SetStringAsString(ColumnNames.UserCad_rrc, value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoOperacao_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoOperacao_rrc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.TipoOperacao_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoOperacao_rrc)
            Else
                Me.TipoOperacao_rrc = MyBase.SetStringAsString(ColumnNames.TipoOperacao_rrc, value)
            End If
        End Set
    End Property

    Public Overridable Property s_PayloadBody_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.PayloadBody_rrc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.PayloadBody_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PayloadBody_rrc)
            Else
                Me.PayloadBody_rrc = MyBase.SetStringAsString(ColumnNames.PayloadBody_rrc, value)
            End If
        End Set
    End Property

    Public Overridable Property s_PayloadResponse_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.PayloadResponse_rrc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.PayloadResponse_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PayloadResponse_rrc)
            Else
                Me.PayloadResponse_rrc = MyBase.SetStringAsString(ColumnNames.PayloadResponse_rrc, value)
            End If
        End Set
    End Property

    Public Overridable Property s_PayloadBodyCompleto_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.PayloadBodyCompleto_rrc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.PayloadBodyCompleto_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PayloadBodyCompleto_rrc)
            Else
                Me.PayloadBodyCompleto_rrc = MyBase.SetStringAsString(ColumnNames.PayloadBodyCompleto_rrc, value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_rrc) Then
                Return String.Empty
            Else
                ' Uses the Short conversion helpers because the column is SmallInt.
                Return MyBase.GetShortAsString(ColumnNames.Empresa_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_rrc)
            Else
                Me.Empresa_rrc = MyBase.SetShortAsString(ColumnNames.Empresa_rrc, value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_rrc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.Obra_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_rrc)
            Else
                Me.Obra_rrc = MyBase.SetStringAsString(ColumnNames.Obra_rrc, value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVenda_rrc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVenda_rrc) Then
                Return String.Empty
            Else
                ' Uses the Integer conversion helpers because the column is Int.
                Return MyBase.GetIntegerAsString(ColumnNames.NumVenda_rrc)
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumVenda_rrc)
            Else
                Me.NumVenda_rrc = MyBase.SetIntegerAsString(ColumnNames.NumVenda_rrc, value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Reads and writes the current row by column name through the base typed helpers. AddNew,
    ''' GetInfoData and the s_ setters all go through this Overridable property, so an override
    ''' changes those paths too.
    ''' </summary>
    Public Overridable Property Num_rrc As Long 
        Get
            Return MyBase.GetLong(ColumnNames.Num_rrc)
        End Get
        Set(ByVal Value As Long)
           MyBase.SetLong(ColumnNames.Num_rrc, value)
        End Set
    End Property
	
	Public Overridable Property RefExtEmpreendimento_rrc As String 
        Get
            Return MyBase.GetString(ColumnNames.RefExtEmpreendimento_rrc)
        End Get
        Set(ByVal Value As String)
           MyBase.SetString(ColumnNames.RefExtEmpreendimento_rrc, value)
        End Set
    End Property
	
	Public Overridable Property RefExtContrato_rrc As String 
        Get
            Return MyBase.GetString(ColumnNames.RefExtContrato_rrc)
        End Get
        Set(ByVal Value As String)
           MyBase.SetString(ColumnNames.RefExtContrato_rrc, value)
        End Set
    End Property
	
	''' <summary>
	''' DateTime, matching the DateTime parameter.
	''' </summary>
	Public Overridable Property DataCad_rrc As DateTime 
        Get
            Return MyBase.GetDateTime(ColumnNames.DataCad_rrc)
        End Get
        Set(ByVal Value As DateTime)
           MyBase.SetDateTime(ColumnNames.DataCad_rrc, value)
        End Set
    End Property
	
	Public Overridable Property UserCad_rrc As String 
        Get
            Return MyBase.GetString(ColumnNames.UserCad_rrc)
        End Get
        Set(ByVal Value As String)
           MyBase.SetString(ColumnNames.UserCad_rrc, value)
        End Set
    End Property
	
	Public Overridable Property TipoOperacao_rrc As String 
        Get
            Return MyBase.GetString(ColumnNames.TipoOperacao_rrc)
        End Get
        Set(ByVal Value As String)
           MyBase.SetString(ColumnNames.TipoOperacao_rrc, value)
        End Set
    End Property
	
	Public Overridable Property PayloadBody_rrc As String 
        Get
            Return MyBase.GetString(ColumnNames.PayloadBody_rrc)
        End Get
        Set(ByVal Value As String)
           MyBase.SetString(ColumnNames.PayloadBody_rrc, value)
        End Set
    End Property
	
	Public Overridable Property PayloadResponse_rrc As String 
        Get
            Return MyBase.GetString(ColumnNames.PayloadResponse_rrc)
        End Get
        Set(ByVal Value As String)
           MyBase.SetString(ColumnNames.PayloadResponse_rrc, value)
        End Set
    End Property
	
	Public Overridable Property PayloadBodyCompleto_rrc As String 
        Get
            Return MyBase.GetString(ColumnNames.PayloadBodyCompleto_rrc)
        End Get
        Set(ByVal Value As String)
           MyBase.SetString(ColumnNames.PayloadBodyCompleto_rrc, value)
        End Set
    End Property
	
	''' <summary>
	''' Int16, matching the SmallInt parameter.
	''' </summary>
	Public Overridable Property Empresa_rrc As Int16 
        Get
            Return MyBase.GetShort(ColumnNames.Empresa_rrc)
        End Get
        Set(ByVal Value As Int16)
           MyBase.SetShort(ColumnNames.Empresa_rrc, value)
        End Set
    End Property
	
	Public Overridable Property Obra_rrc As String 
        Get
            Return MyBase.GetString(ColumnNames.Obra_rrc)
        End Get
        Set(ByVal Value As String)
           MyBase.SetString(ColumnNames.Obra_rrc, value)
        End Set
    End Property
	
	''' <summary>
	''' Int32, matching the Int parameter.
	''' </summary>
	Public Overridable Property NumVenda_rrc As Int32 
        Get
            Return MyBase.GetInteger(ColumnNames.NumVenda_rrc)
        End Get
        Set(ByVal Value As Int32)
           MyBase.SetInteger(ColumnNames.NumVenda_rrc, value)
        End Set
    End Property
	


#End Region

End Class
