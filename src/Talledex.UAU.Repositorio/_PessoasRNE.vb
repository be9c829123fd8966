' Maps the PessoasRNE table onto an abstract SqlClientEntity subclass. Typed and string-typed
' properties read and write the row under the cursor, and nested builders add where, aggregate and
' join conditions to the entity's shared Query object. The constructor sets QuerySource, which the
' SQL built here and every where condition use as the table name. Writes go through PessoasRNEInfo
' objects: AddNew, Insert and Alter first check the two required columns, then copy the values
' into the current row or hand the object to the base class. Insert and update commands share one
' ordered list of fifteen parameters, while delete binds only the key.
Option Explicit On

Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Holds the loaded rows with a cursor (Rewind, MoveNext, DefaultView, RowCount), and the typed
''' properties act on the row under that cursor. The class is MustInherit, so it is used through a
''' derived type. Where, Aggregate and Joins all feed the Query inherited from the base, so
''' conditions built through any of them combine in the same query.
''' </summary>
Public MustInherit Class _PessoasRNE
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this table's columns and is reached through the entity's Where
    ''' property. It caches one WhereParameter per column, so reading Where.CodPes_Rne twice returns
    ''' the same object and registers only one condition. Its TearOff property hands out a fresh,
    ''' separately registered parameter on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each property read here builds a new equality WhereParameter, adds it to the owning
        ''' entity's Query under QuerySource, and returns it. Reading CodPes_Rne twice therefore
        ''' adds two conditions on the same column, which is the way to put two tests on one column.
        ''' The cached properties of WhereClause call each of these members at most once between
        ''' resets.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            ''' <summary>
            ''' The clause is kept only to reach its private _entity. VB lets a nested class read
            ''' private members of the class that contains it, which is why _entity needs no public
            ''' accessor.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The column name comes from ColumnNames, the parameter template from Parameters, and
            ''' the operand starts as Equal. Callers receive the parameter that was just registered,
            ''' not a detached copy made by this property.
            ''' </summary>
            Public ReadOnly Property CodPes_Rne() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodPes_Rne, Parameters.CodPes_Rne, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property
                    ' changes the query. Even a read used only to inspect the parameter adds a
                    ' condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property RegEstrangeiro_Rne() As WhereParameter
                Get
                    ' This condition carries the VarChar(14) parameter defined in
                    ' Parameters.RegEstrangeiro_Rne.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.RegEstrangeiro_Rne, Parameters.RegEstrangeiro_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property OrgaoEmissor_Rne() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.OrgaoEmissor_Rne, Parameters.OrgaoEmissor_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property DataExpedicao_Rne() As WhereParameter
                Get
                    ' Date columns such as this one get a DateTime parameter. Only the parameter
                    ' type differs from the key column; the registration steps are identical.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataExpedicao_Rne, Parameters.DataExpedicao_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property DataChegadaEstrangeiro_Rne() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataChegadaEstrangeiro_Rne, Parameters.DataChegadaEstrangeiro_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property DataNaturEstrangeiro_Rne() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataNaturEstrangeiro_Rne, Parameters.DataNaturEstrangeiro_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property PortariaNaturalizacao_Rne() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.PortariaNaturalizacao_Rne, Parameters.PortariaNaturalizacao_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property CasadoBrasileiro_Rne() As WhereParameter
                Get
                    ' Bit-typed column, so the condition carries a Bit parameter. Otherwise it
                    ' follows the same create-register-return sequence as every other tear-off
                    ' property.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CasadoBrasileiro_Rne, Parameters.CasadoBrasileiro_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property FilhoBrasileiro_Rne() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.FilhoBrasileiro_Rne, Parameters.FilhoBrasileiro_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property NacaoOrigem_Rne() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NacaoOrigem_Rne, Parameters.NacaoOrigem_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property DataAlt_Rne() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Rne, Parameters.DataAlt_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property UsrAlt_Rne() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Rne, Parameters.UsrAlt_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property NumCid_Rne() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumCid_Rne, Parameters.NumCid_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property TmpResidImigrante_Rne() As WhereParameter
                Get
                    ' TinyInt-typed column. Like every tear-off read, it adds a new condition to
                    ' the Query each time.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TmpResidImigrante_Rne, Parameters.TmpResidImigrante_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property CondIngImigrante_Rne() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CondIngImigrante_Rne, Parameters.CondIngImigrante_Rne, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            ''' <summary>
            ''' Assigned once in the constructor and never replaced. Every property reaches the
            ''' entity's Query through it.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Created on first use and then reused. The tear-off keeps no state besides the clause, so
        ''' a single instance serves all reads, and each read of its members still adds a new
        ''' condition.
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
        ''' Lazily caches the tear-off result. The first read registers one equality condition, and
        ''' later reads return that same parameter without adding another. After WhereClauseReset
        ''' the slot is Nothing again, so the next read registers a fresh condition.
        ''' </summary>
        Public ReadOnly Property CodPes_Rne() As WhereParameter 
            Get
                If _CodPes_Rne_W Is Nothing Then
                    _CodPes_Rne_W = TearOff.CodPes_Rne
                End If
                Return _CodPes_Rne_W
            End Get
        End Property
        ''' <summary>
        ''' Same caching rule as CodPes_Rne. The first read since construction or the last reset
        ''' registers the condition, and later reads reuse it.
        ''' </summary>
        Public ReadOnly Property RegEstrangeiro_Rne() As WhereParameter 
            Get
                If _RegEstrangeiro_Rne_W Is Nothing Then
                    _RegEstrangeiro_Rne_W = TearOff.RegEstrangeiro_Rne
                End If
                Return _RegEstrangeiro_Rne_W
            End Get
        End Property
        Public ReadOnly Property OrgaoEmissor_Rne() As WhereParameter 
            Get
                If _OrgaoEmissor_Rne_W Is Nothing Then
                    _OrgaoEmissor_Rne_W = TearOff.OrgaoEmissor_Rne
                End If
                Return _OrgaoEmissor_Rne_W
            End Get
        End Property
        ''' <summary>
        ''' Cached like the others. A caller wanting a second test on this date column, alongside
        ''' the cached one, must go through TearOff.DataExpedicao_Rne.
        ''' </summary>
        Public ReadOnly Property DataExpedicao_Rne() As WhereParameter 
            Get
                If _DataExpedicao_Rne_W Is Nothing Then
                    _DataExpedicao_Rne_W = TearOff.DataExpedicao_Rne
                End If
                Return _DataExpedicao_Rne_W
            End Get
        End Property
        Public ReadOnly Property DataChegadaEstrangeiro_Rne() As WhereParameter 
            Get
                If _DataChegadaEstrangeiro_Rne_W Is Nothing Then
                    _DataChegadaEstrangeiro_Rne_W = TearOff.DataChegadaEstrangeiro_Rne
                End If
                Return _DataChegadaEstrangeiro_Rne_W
            End Get
        End Property
        Public ReadOnly Property DataNaturEstrangeiro_Rne() As WhereParameter 
            Get
                If _DataNaturEstrangeiro_Rne_W Is Nothing Then
                    _DataNaturEstrangeiro_Rne_W = TearOff.DataNaturEstrangeiro_Rne
                End If
                Return _DataNaturEstrangeiro_Rne_W
            End Get
        End Property
        Public ReadOnly Property PortariaNaturalizacao_Rne() As WhereParameter 
            Get
                If _PortariaNaturalizacao_Rne_W Is Nothing Then
                    _PortariaNaturalizacao_Rne_W = TearOff.PortariaNaturalizacao_Rne
                End If
                Return _PortariaNaturalizacao_Rne_W
            End Get
        End Property
        Public ReadOnly Property CasadoBrasileiro_Rne() As WhereParameter 
            Get
                If _CasadoBrasileiro_Rne_W Is Nothing Then
                    _CasadoBrasileiro_Rne_W = TearOff.CasadoBrasileiro_Rne
                End If
                Return _CasadoBrasileiro_Rne_W
            End Get
        End Property
        Public ReadOnly Property FilhoBrasileiro_Rne() As WhereParameter 
            Get
                If _FilhoBrasileiro_Rne_W Is Nothing Then
                    _FilhoBrasileiro_Rne_W = TearOff.FilhoBrasileiro_Rne
                End If
                Return _FilhoBrasileiro_Rne_W
            End Get
        End Property
        Public ReadOnly Property NacaoOrigem_Rne() As WhereParameter 
            Get
                If _NacaoOrigem_Rne_W Is Nothing Then
                    _NacaoOrigem_Rne_W = TearOff.NacaoOrigem_Rne
                End If
                Return _NacaoOrigem_Rne_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_Rne() As WhereParameter 
            Get
                If _DataAlt_Rne_W Is Nothing Then
                    _DataAlt_Rne_W = TearOff.DataAlt_Rne
                End If
                Return _DataAlt_Rne_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Rne() As WhereParameter 
            Get
                If _UsrAlt_Rne_W Is Nothing Then
                    _UsrAlt_Rne_W = TearOff.UsrAlt_Rne
                End If
                Return _UsrAlt_Rne_W
            End Get
        End Property
        Public ReadOnly Property NumCid_Rne() As WhereParameter 
            Get
                If _NumCid_Rne_W Is Nothing Then
                    _NumCid_Rne_W = TearOff.NumCid_Rne
                End If
                Return _NumCid_Rne_W
            End Get
        End Property
        Public ReadOnly Property TmpResidImigrante_Rne() As WhereParameter 
            Get
                If _TmpResidImigrante_Rne_W Is Nothing Then
                    _TmpResidImigrante_Rne_W = TearOff.TmpResidImigrante_Rne
                End If
                Return _TmpResidImigrante_Rne_W
            End Get
        End Property
        Public ReadOnly Property CondIngImigrante_Rne() As WhereParameter 
            Get
                If _CondIngImigrante_Rne_W Is Nothing Then
                    _CondIngImigrante_Rne_W = TearOff.CondIngImigrante_Rne
                End If
                Return _CondIngImigrante_Rne_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means no condition has been registered through the
        ''' cached property since construction or the last reset.
        ''' </summary>
        Private _CodPes_Rne_W as WhereParameter = Nothing
        Private _RegEstrangeiro_Rne_W as WhereParameter = Nothing
        Private _OrgaoEmissor_Rne_W as WhereParameter = Nothing
        Private _DataExpedicao_Rne_W as WhereParameter = Nothing
        Private _DataChegadaEstrangeiro_Rne_W as WhereParameter = Nothing
        Private _DataNaturEstrangeiro_Rne_W as WhereParameter = Nothing
        Private _PortariaNaturalizacao_Rne_W as WhereParameter = Nothing
        Private _CasadoBrasileiro_Rne_W as WhereParameter = Nothing
        Private _FilhoBrasileiro_Rne_W as WhereParameter = Nothing
        Private _NacaoOrigem_Rne_W as WhereParameter = Nothing
        Private _DataAlt_Rne_W as WhereParameter = Nothing
        Private _UsrAlt_Rne_W as WhereParameter = Nothing
        Private _NumCid_Rne_W as WhereParameter = Nothing
        Private _TmpResidImigrante_Rne_W as WhereParameter = Nothing
        Private _CondIngImigrante_Rne_W as WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters, then flushes the where parameters from the Query. Both
        ''' halves are needed. Flushing alone would leave the cache handing out parameters no longer
        ''' in the query. Clearing alone would leave the old conditions in the query while new reads
        ''' added more.
        ''' </summary>
        Public Sub WhereClauseReset()

        _CodPes_Rne_W = Nothing
        _RegEstrangeiro_Rne_W = Nothing
        _OrgaoEmissor_Rne_W = Nothing
        _DataExpedicao_Rne_W = Nothing
        _DataChegadaEstrangeiro_Rne_W = Nothing
        _DataNaturEstrangeiro_Rne_W = Nothing
        _PortariaNaturalizacao_Rne_W = Nothing
        _CasadoBrasileiro_Rne_W = Nothing
        _FilhoBrasileiro_Rne_W = Nothing
        _NacaoOrigem_Rne_W = Nothing
        _DataAlt_Rne_W = Nothing
        _UsrAlt_Rne_W = Nothing
        _NumCid_Rne_W = Nothing
        _TmpResidImigrante_Rne_W = Nothing
        _CondIngImigrante_Rne_W = Nothing
            ' The flush goes through the entity's Query rather than this clause's cache, so it
            ' also covers conditions added directly through TearOff.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity given here is the one whose Query receives the conditions. The Where property
        ''' passes Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Source of both the Query and QuerySource used by every tear-off read.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Lazily created by the TearOff property; stays Nothing until the first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. It keeps a cached AggregateParameter per column,
    ''' offers a TearOff that creates and registers a new one on every read, and has a reset that
    ''' clears the cache and flushes the Query's aggregate parameters.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity whose Query the tear-off writes aggregate parameters into. The
        ''' Aggregate property passes Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first read and kept. Reading its members directly bypasses the cache below and
        ''' registers a new aggregate parameter each time.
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
        ''' The first read since construction or the last AggregateClauseReset registers one
        ''' aggregate parameter for the key column. Later reads return that same parameter.
        ''' </summary>
        Public ReadOnly Property CodPes_Rne() As AggregateParameter 
            Get
                If _CodPes_Rne_W Is Nothing Then
                    _CodPes_Rne_W = TearOff.CodPes_Rne
                End If
                Return _CodPes_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property RegEstrangeiro_Rne() As AggregateParameter 
            Get
                If _RegEstrangeiro_Rne_W Is Nothing Then
                    _RegEstrangeiro_Rne_W = TearOff.RegEstrangeiro_Rne
                End If
                Return _RegEstrangeiro_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property OrgaoEmissor_Rne() As AggregateParameter 
            Get
                If _OrgaoEmissor_Rne_W Is Nothing Then
                    _OrgaoEmissor_Rne_W = TearOff.OrgaoEmissor_Rne
                End If
                Return _OrgaoEmissor_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property DataExpedicao_Rne() As AggregateParameter 
            Get
                If _DataExpedicao_Rne_W Is Nothing Then
                    _DataExpedicao_Rne_W = TearOff.DataExpedicao_Rne
                End If
                Return _DataExpedicao_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property DataChegadaEstrangeiro_Rne() As AggregateParameter 
            Get
                If _DataChegadaEstrangeiro_Rne_W Is Nothing Then
                    _DataChegadaEstrangeiro_Rne_W = TearOff.DataChegadaEstrangeiro_Rne
                End If
                Return _DataChegadaEstrangeiro_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property DataNaturEstrangeiro_Rne() As AggregateParameter 
            Get
                If _DataNaturEstrangeiro_Rne_W Is Nothing Then
                    _DataNaturEstrangeiro_Rne_W = TearOff.DataNaturEstrangeiro_Rne
                End If
                Return _DataNaturEstrangeiro_Rne_W
            End Get
        End Property
            
        ''' <summary>
        ''' Cached aggregate on the Double-typed column. It follows the same single-registration
        ''' rule as the other cached properties.
        ''' </summary>
        Public ReadOnly Property PortariaNaturalizacao_Rne() As AggregateParameter 
            Get
                If _PortariaNaturalizacao_Rne_W Is Nothing Then
                    _PortariaNaturalizacao_Rne_W = TearOff.PortariaNaturalizacao_Rne
                End If
                Return _PortariaNaturalizacao_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property CasadoBrasileiro_Rne() As AggregateParameter 
            Get
                If _CasadoBrasileiro_Rne_W Is Nothing Then
                    _CasadoBrasileiro_Rne_W = TearOff.CasadoBrasileiro_Rne
                End If
                Return _CasadoBrasileiro_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property FilhoBrasileiro_Rne() As AggregateParameter 
            Get
                If _FilhoBrasileiro_Rne_W Is Nothing Then
                    _FilhoBrasileiro_Rne_W = TearOff.FilhoBrasileiro_Rne
                End If
                Return _FilhoBrasileiro_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property NacaoOrigem_Rne() As AggregateParameter 
            Get
                If _NacaoOrigem_Rne_W Is Nothing Then
                    _NacaoOrigem_Rne_W = TearOff.NacaoOrigem_Rne
                End If
                Return _NacaoOrigem_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property DataAlt_Rne() As AggregateParameter 
            Get
                If _DataAlt_Rne_W Is Nothing Then
                    _DataAlt_Rne_W = TearOff.DataAlt_Rne
                End If
                Return _DataAlt_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property UsrAlt_Rne() As AggregateParameter 
            Get
                If _UsrAlt_Rne_W Is Nothing Then
                    _UsrAlt_Rne_W = TearOff.UsrAlt_Rne
                End If
                Return _UsrAlt_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property NumCid_Rne() As AggregateParameter 
            Get
                If _NumCid_Rne_W Is Nothing Then
                    _NumCid_Rne_W = TearOff.NumCid_Rne
                End If
                Return _NumCid_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property TmpResidImigrante_Rne() As AggregateParameter 
            Get
                If _TmpResidImigrante_Rne_W Is Nothing Then
                    _TmpResidImigrante_Rne_W = TearOff.TmpResidImigrante_Rne
                End If
                Return _TmpResidImigrante_Rne_W
            End Get
        End Property
            
        Public ReadOnly Property CondIngImigrante_Rne() As AggregateParameter 
            Get
                If _CondIngImigrante_Rne_W Is Nothing Then
                    _CondIngImigrante_Rne_W = TearOff.CondIngImigrante_Rne
                End If
                Return _CondIngImigrante_Rne_W
            End Get
        End Property


        ''' <summary>
        ''' One slot per column. Nothing means no aggregate was registered through the cached
        ''' property since construction or the last reset.
        ''' </summary>
        Private _CodPes_Rne_W As AggregateParameter = Nothing
        Private _RegEstrangeiro_Rne_W As AggregateParameter = Nothing
        Private _OrgaoEmissor_Rne_W As AggregateParameter = Nothing
        Private _DataExpedicao_Rne_W As AggregateParameter = Nothing
        Private _DataChegadaEstrangeiro_Rne_W As AggregateParameter = Nothing
        Private _DataNaturEstrangeiro_Rne_W As AggregateParameter = Nothing
        Private _PortariaNaturalizacao_Rne_W As AggregateParameter = Nothing
        Private _CasadoBrasileiro_Rne_W As AggregateParameter = Nothing
        Private _FilhoBrasileiro_Rne_W As AggregateParameter = Nothing
        Private _NacaoOrigem_Rne_W As AggregateParameter = Nothing
        Private _DataAlt_Rne_W As AggregateParameter = Nothing
        Private _UsrAlt_Rne_W As AggregateParameter = Nothing
        Private _NumCid_Rne_W As AggregateParameter = Nothing
        Private _TmpResidImigrante_Rne_W As AggregateParameter = Nothing
        Private _CondIngImigrante_Rne_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Declared after the properties but set in the constructor, so it is available before any
        ''' property runs.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Resets in the same order as WhereClauseReset: the cache first, then the Query's
        ''' aggregate list. Without the flush, old aggregates would stay in the query while the
        ''' cache handed out new ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _CodPes_Rne_W = Nothing
        _RegEstrangeiro_Rne_W = Nothing
        _OrgaoEmissor_Rne_W = Nothing
        _DataExpedicao_Rne_W = Nothing
        _DataChegadaEstrangeiro_Rne_W = Nothing
        _DataNaturEstrangeiro_Rne_W = Nothing
        _PortariaNaturalizacao_Rne_W = Nothing
        _CasadoBrasileiro_Rne_W = Nothing
        _FilhoBrasileiro_Rne_W = Nothing
        _NacaoOrigem_Rne_W = Nothing
        _DataAlt_Rne_W = Nothing
        _UsrAlt_Rne_W = Nothing
        _NumCid_Rne_W = Nothing
        _TmpResidImigrante_Rne_W = Nothing
        _CondIngImigrante_Rne_W = Nothing
            ' Works on the entity's Query, so it also covers aggregates added directly through the
            ' tear-off.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates an AggregateParameter from the column name and its Parameters
        ''' template, appends it to the Query, and returns it. Unlike the where tear-off, no
        ''' QuerySource is passed when registering, and no operand is involved.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the AggregateClause only to reach its private _entity, which the nested class
            ''' may read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodPes_Rne() As AggregateParameter
                Get
                    ' A new object on every read. Two reads of this property add two aggregate
                    ' parameters for the key column.
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_Rne, Parameters.CodPes_Rne)
                    ' Registration happens in the getter, so reading the property is enough to
                    ' change the query.
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property RegEstrangeiro_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.RegEstrangeiro_Rne, Parameters.RegEstrangeiro_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property OrgaoEmissor_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.OrgaoEmissor_Rne, Parameters.OrgaoEmissor_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataExpedicao_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataExpedicao_Rne, Parameters.DataExpedicao_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataChegadaEstrangeiro_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataChegadaEstrangeiro_Rne, Parameters.DataChegadaEstrangeiro_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataNaturEstrangeiro_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataNaturEstrangeiro_Rne, Parameters.DataNaturEstrangeiro_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property PortariaNaturalizacao_Rne() As AggregateParameter
                Get
                    ' The Double column's aggregate uses the adDouble parameter from Parameters,
                    ' the only one not built from SqlDbType.
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.PortariaNaturalizacao_Rne, Parameters.PortariaNaturalizacao_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CasadoBrasileiro_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CasadoBrasileiro_Rne, Parameters.CasadoBrasileiro_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property FilhoBrasileiro_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.FilhoBrasileiro_Rne, Parameters.FilhoBrasileiro_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NacaoOrigem_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NacaoOrigem_Rne, Parameters.NacaoOrigem_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataAlt_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Rne, Parameters.DataAlt_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Rne, Parameters.UsrAlt_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumCid_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumCid_Rne, Parameters.NumCid_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TmpResidImigrante_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TmpResidImigrante_Rne, Parameters.TmpResidImigrante_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CondIngImigrante_Rne() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CondIngImigrante_Rne, Parameters.CondIngImigrante_Rne)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor. Every property reaches the Query through it.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region	

    End Class
#End Region	

#Region "Joins"
    ''' <summary>
    ''' Wraps one JoinParameter from the Query's join list and offers per-column join conditions on
    ''' it. Conditions live in the JoinParameter's JoinConditions dictionary keyed by column text.
    ''' The cache fields here are therefore only a shortcut: another JoinClause over the same
    ''' JoinParameter finds the same conditions through the dictionary.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Per-wrapper cache. JoinsProxy builds a new JoinClause on each lookup, so these slots
        ''' start empty every time, even when the conditions already exist in the dictionary.
        ''' </summary>
        Private _CodPes_Rne_J as JoinCondition = Nothing
        Private _RegEstrangeiro_Rne_J as JoinCondition = Nothing
        Private _OrgaoEmissor_Rne_J as JoinCondition = Nothing
        Private _DataExpedicao_Rne_J as JoinCondition = Nothing
        Private _DataChegadaEstrangeiro_Rne_J as JoinCondition = Nothing
        Private _DataNaturEstrangeiro_Rne_J as JoinCondition = Nothing
        Private _PortariaNaturalizacao_Rne_J as JoinCondition = Nothing
        Private _CasadoBrasileiro_Rne_J as JoinCondition = Nothing
        Private _FilhoBrasileiro_Rne_J as JoinCondition = Nothing
        Private _NacaoOrigem_Rne_J as JoinCondition = Nothing
        Private _DataAlt_Rne_J as JoinCondition = Nothing
        Private _UsrAlt_Rne_J as JoinCondition = Nothing
        Private _NumCid_Rne_J as JoinCondition = Nothing
        Private _TmpResidImigrante_Rne_J as JoinCondition = Nothing
        Private _CondIngImigrante_Rne_J as JoinCondition = Nothing

        ''' <summary>
        ''' The join being edited. Every tear-off read, AddJoinCondition, AddResultColumn and
        ''' ClearJoinConditions acts on this object.
        ''' </summary>
        Private _joinparameter as JoinParameter
        ''' <summary>
        ''' Lazily built over _joinparameter by the TearOff property.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

#Region "JoinParameter TearOff's"

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, reads here are idempotent. A column already in
        ''' JoinConditions returns the stored condition, and only a missing one is created and
        ''' added. Reading CodPes_Rne twice therefore yields one condition.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffJoinParameter

            ''' <summary>
            ''' The parameter is named clause but holds the JoinParameter, not the JoinClause.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodPes_Rne() As JoinCondition
                Get
                    ' Declared without a value; both branches below assign it before the Return.
                    Dim condicao As JoinCondition 
                    ' The lookup key is the bare column name, e.g. "CodPes_Rne". AddJoinCondition
                    ' with no source clause builds the same key form from "@CodPes_Rne", so the
                    ' two paths meet on one dictionary entry.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_Rne) Then
                        ' The stored value is cast back with CType. An entry under this key that
                        ' is not a JoinCondition would raise InvalidCastException here.
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.CodPes_Rne), JoinCondition)
                    Else
                        ' New conditions compare with Equal and carry the literal table name
                        ' "PessoasRNE" rather than QuerySource. The remaining constructor
                        ' arguments are the empty string, False and Nothing.
                        condicao = New JoinCondition(ColumnNames.CodPes_Rne, Parameters.CodPes_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        ' Added before returning, so the next read, from any wrapper over this
                        ' JoinParameter, takes the ContainsKey branch.
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property RegEstrangeiro_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    ' Keyed by "RegEstrangeiro_Rne". A condition added under that key through
                    ' AddJoinCondition(Nothing, ...) is returned here unchanged, with whatever
                    ' operand it was created with.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.RegEstrangeiro_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.RegEstrangeiro_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.RegEstrangeiro_Rne, Parameters.RegEstrangeiro_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property OrgaoEmissor_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.OrgaoEmissor_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.OrgaoEmissor_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.OrgaoEmissor_Rne, Parameters.OrgaoEmissor_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property DataExpedicao_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataExpedicao_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.DataExpedicao_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.DataExpedicao_Rne, Parameters.DataExpedicao_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property DataChegadaEstrangeiro_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataChegadaEstrangeiro_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.DataChegadaEstrangeiro_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.DataChegadaEstrangeiro_Rne, Parameters.DataChegadaEstrangeiro_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property DataNaturEstrangeiro_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataNaturEstrangeiro_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.DataNaturEstrangeiro_Rne), JoinCondition)
                    Else
                        ' New date conditions take the DateTime parameter template and, like all
                        ' tear-off join conditions, the Equal operand.
                        condicao = New JoinCondition(ColumnNames.DataNaturEstrangeiro_Rne, Parameters.DataNaturEstrangeiro_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property PortariaNaturalizacao_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PortariaNaturalizacao_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.PortariaNaturalizacao_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.PortariaNaturalizacao_Rne, Parameters.PortariaNaturalizacao_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property CasadoBrasileiro_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CasadoBrasileiro_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.CasadoBrasileiro_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.CasadoBrasileiro_Rne, Parameters.CasadoBrasileiro_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property FilhoBrasileiro_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.FilhoBrasileiro_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.FilhoBrasileiro_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.FilhoBrasileiro_Rne, Parameters.FilhoBrasileiro_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property NacaoOrigem_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NacaoOrigem_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.NacaoOrigem_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.NacaoOrigem_Rne, Parameters.NacaoOrigem_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property DataAlt_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.DataAlt_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.DataAlt_Rne, Parameters.DataAlt_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property UsrAlt_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.UsrAlt_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.UsrAlt_Rne, Parameters.UsrAlt_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property NumCid_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCid_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.NumCid_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumCid_Rne, Parameters.NumCid_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property TmpResidImigrante_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TmpResidImigrante_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.TmpResidImigrante_Rne), JoinCondition)
                    Else
                        condicao = New JoinCondition(ColumnNames.TmpResidImigrante_Rne, Parameters.TmpResidImigrante_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
            Public ReadOnly Property CondIngImigrante_Rne() As JoinCondition
                Get
                    Dim condicao As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CondIngImigrante_Rne) Then
                        condicao = CType(Me._clause.JoinConditions(ColumnNames.CondIngImigrante_Rne), JoinCondition)
                    Else
                        ' The last column follows the same find-or-create rule. The dictionary
                        ' ends up with at most one entry per column name.
                        condicao = New JoinCondition(ColumnNames.CondIngImigrante_Rne, Parameters.CondIngImigrante_Rne, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasRNE")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose dictionary every property reads and writes.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' Built once per JoinClause over _joinparameter. Because JoinsProxy makes a new JoinClause
        ''' per lookup, each lookup also gets its own tear-off, which finds the same conditions
        ''' through the shared dictionary.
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
        ''' The first read stores the tear-off's condition for this wrapper. Later reads skip even
        ''' the dictionary lookup. ClearJoinConditions empties the slot again.
        ''' </summary>
        Public ReadOnly Property CodPes_Rne() As JoinCondition 
            Get
                If _CodPes_Rne_J Is Nothing Then
                    _CodPes_Rne_J = TearOff.CodPes_Rne
                End If
                Return _CodPes_Rne_J
            End Get
        End Property
        Public ReadOnly Property RegEstrangeiro_Rne() As JoinCondition 
            Get
                If _RegEstrangeiro_Rne_J Is Nothing Then
                    _RegEstrangeiro_Rne_J = TearOff.RegEstrangeiro_Rne
                End If
                Return _RegEstrangeiro_Rne_J
            End Get
        End Property
        Public ReadOnly Property OrgaoEmissor_Rne() As JoinCondition 
            Get
                If _OrgaoEmissor_Rne_J Is Nothing Then
                    _OrgaoEmissor_Rne_J = TearOff.OrgaoEmissor_Rne
                End If
                Return _OrgaoEmissor_Rne_J
            End Get
        End Property
        Public ReadOnly Property DataExpedicao_Rne() As JoinCondition 
            Get
                If _DataExpedicao_Rne_J Is Nothing Then
                    _DataExpedicao_Rne_J = TearOff.DataExpedicao_Rne
                End If
                Return _DataExpedicao_Rne_J
            End Get
        End Property
        Public ReadOnly Property DataChegadaEstrangeiro_Rne() As JoinCondition 
            Get
                If _DataChegadaEstrangeiro_Rne_J Is Nothing Then
                    _DataChegadaEstrangeiro_Rne_J = TearOff.DataChegadaEstrangeiro_Rne
                End If
                Return _DataChegadaEstrangeiro_Rne_J
            End Get
        End Property
        Public ReadOnly Property DataNaturEstrangeiro_Rne() As JoinCondition 
            Get
                If _DataNaturEstrangeiro_Rne_J Is Nothing Then
                    _DataNaturEstrangeiro_Rne_J = TearOff.DataNaturEstrangeiro_Rne
                End If
                Return _DataNaturEstrangeiro_Rne_J
            End Get
        End Property
        Public ReadOnly Property PortariaNaturalizacao_Rne() As JoinCondition 
            Get
                If _PortariaNaturalizacao_Rne_J Is Nothing Then
                    _PortariaNaturalizacao_Rne_J = TearOff.PortariaNaturalizacao_Rne
                End If
                Return _PortariaNaturalizacao_Rne_J
            End Get
        End Property
        ''' <summary>
        ''' Cached like the others. After ClearJoinConditions the next read creates a new Bit-typed
        ''' condition in the dictionary.
        ''' </summary>
        Public ReadOnly Property CasadoBrasileiro_Rne() As JoinCondition 
            Get
                If _CasadoBrasileiro_Rne_J Is Nothing Then
                    _CasadoBrasileiro_Rne_J = TearOff.CasadoBrasileiro_Rne
                End If
                Return _CasadoBrasileiro_Rne_J
            End Get
        End Property
        Public ReadOnly Property FilhoBrasileiro_Rne() As JoinCondition 
            Get
                If _FilhoBrasileiro_Rne_J Is Nothing Then
                    _FilhoBrasileiro_Rne_J = TearOff.FilhoBrasileiro_Rne
                End If
                Return _FilhoBrasileiro_Rne_J
            End Get
        End Property
        Public ReadOnly Property NacaoOrigem_Rne() As JoinCondition 
            Get
                If _NacaoOrigem_Rne_J Is Nothing Then
                    _NacaoOrigem_Rne_J = TearOff.NacaoOrigem_Rne
                End If
                Return _NacaoOrigem_Rne_J
            End Get
        End Property
        Public ReadOnly Property DataAlt_Rne() As JoinCondition 
            Get
                If _DataAlt_Rne_J Is Nothing Then
                    _DataAlt_Rne_J = TearOff.DataAlt_Rne
                End If
                Return _DataAlt_Rne_J
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Rne() As JoinCondition 
            Get
                If _UsrAlt_Rne_J Is Nothing Then
                    _UsrAlt_Rne_J = TearOff.UsrAlt_Rne
                End If
                Return _UsrAlt_Rne_J
            End Get
        End Property
        Public ReadOnly Property NumCid_Rne() As JoinCondition 
            Get
                If _NumCid_Rne_J Is Nothing Then
                    _NumCid_Rne_J = TearOff.NumCid_Rne
                End If
                Return _NumCid_Rne_J
            End Get
        End Property
        Public ReadOnly Property TmpResidImigrante_Rne() As JoinCondition 
            Get
                If _TmpResidImigrante_Rne_J Is Nothing Then
                    _TmpResidImigrante_Rne_J = TearOff.TmpResidImigrante_Rne
                End If
                Return _TmpResidImigrante_Rne_J
            End Get
        End Property
        Public ReadOnly Property CondIngImigrante_Rne() As JoinCondition 
            Get
                If _CondIngImigrante_Rne_J Is Nothing Then
                    _CondIngImigrante_Rne_J = TearOff.CondIngImigrante_Rne
                End If
                Return _CondIngImigrante_Rne_J
            End Get
        End Property


        ''' <summary>
        ''' Passes the column name straight to the JoinParameter as a result column of the joined
        ''' table. Nothing here checks the name against ColumnNames.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName as String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        ''' <summary>
        ''' Clears only the joined-table result columns; join conditions stay in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        
        ''' <summary>
        ''' Removes every condition of this join, including those added through
        ''' AddJoinCondition. The per-column cache in this object is also cleared.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared before the cache. Clearing only the cache would let the
            ' tear-off return the old stored conditions on the next read.
            Me._joinparameter.JoinConditions.Clear()
            Me._CodPes_Rne_J = Nothing
            Me._RegEstrangeiro_Rne_J = Nothing
            Me._OrgaoEmissor_Rne_J = Nothing
            Me._DataExpedicao_Rne_J = Nothing
            Me._DataChegadaEstrangeiro_Rne_J = Nothing
            Me._DataNaturEstrangeiro_Rne_J = Nothing
            Me._PortariaNaturalizacao_Rne_J = Nothing
            Me._CasadoBrasileiro_Rne_J = Nothing
            Me._FilhoBrasileiro_Rne_J = Nothing
            Me._NacaoOrigem_Rne_J = Nothing
            Me._DataAlt_Rne_J = Nothing
            Me._UsrAlt_Rne_J = Nothing
            Me._NumCid_Rne_J = Nothing
            Me._TmpResidImigrante_Rne_J = Nothing
            Me._CondIngImigrante_Rne_J = Nothing
        End Sub
        
        Public Function AddJoinCondition( FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal ) as JoinCondition

            Dim ParameterName as String

            ' Replace removes every "@" in the name, not just a leading one.
            If FromJoinClause Is Nothing Then
                ParameterName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Reads the private _joinparameter of the other clause, which is allowed because
                ' both are instances of JoinClause. Its alias and the column name are each wrapped
                ' in brackets.
                ParameterName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim condicao as JoinCondition
            ' An existing key returns the stored condition as it is. A second call with a
            ' different Operand or parameter has no effect on it.
            If Me._joinparameter.JoinConditions.ContainsKey(ParameterName) Then
                condicao = CType(Me._joinparameter.JoinConditions(ParameterName), JoinCondition)
            Else
                ' Unlike tear-off conditions, no table name is given (Nothing), and the built key
                ' string itself is passed as the column text.
                condicao = New JoinCondition(ParameterName, ColumnParameter, "", Operand, false, nothing, nothing ) 
                Me._joinparameter.AddJoinCondition(condicao)
            End If

            Return condicao

        End Function

        ''' <summary>
        ''' JoinsProxy passes the JoinParameter it found for an alias. All state of the wrapper
        ''' hangs off this object.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

    End Class

    ''' <summary>
    ''' The join list handed to the Query by the entity's Joins property. Indexing it by alias wraps
    ''' the stored JoinParameter in a JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias instead of throwing, so callers must check the
        ''' result. Each call builds a new JoinClause, e.g. reading Joins("P") twice gives two
        ''' wrappers over one JoinParameter that share conditions but not caches.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class
#End Region	

    ''' <summary>
    ''' QuerySource is set before any other member runs. LoadAll, LoadByPrimaryKey, the insert and
    ''' delete commands and the where tear-offs all read it as the table name.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PessoasRNE"
    End Sub
    
    ''' <summary>
    ''' Only forwards to the base. The PessoasRNEInfo overload below reaches the same base call
    ''' after validating its input and looking up the key.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
        		
    ''' <summary>
    ''' Passes a Nothing parameter list because the statement has no placeholders. Unlike the other
    ''' statements built here, the table name is not wrapped in brackets. The Boolean returned is
    ''' whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing
        
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
            
    End Function

    ''' <summary>
    ''' Loads rows by the key column. The text is assembled from three pieces: the parameter
    ''' declaration from CriaDeclaracaoParametros, the SELECT up to "WHERE ", and
    ''' GetWherePrimaryKey's text, which is appended in the LoadFromSql call.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal codPes_Rne As Int32) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""

        ' The dictionary key is the parameter object from Parameters and the value is the
        ' requested key, e.g. 42. The declaration text and the bound value both come from this
        ' single entry.
        parametros.Add(_PessoasRNE.Parameters.CodPes_Rne, codPes_Rne) 

        Dim sqlParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' sqlWhere is still empty here, so sql ends with "WHERE ". The condition reaches the
        ' statement only because sqlWhere is appended again in the call below. Reordering these
        ' lines changes the statement.
        Dim sql As String = sqlParams + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
        sqlWhere = Me.GetWherePrimaryKey()

        ' The final text is declaration + "SELECT * FROM [PessoasRNE] WHERE " + the primary-key
        ' condition.
        Return MyBase.LoadFromSql(sql + sqlWhere, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private m_PessoasRNEColumnNames As PessoasRNEColumnNames = nothing	
    ''' <summary>
    ''' Lazily creates one COM-visible column-name object per entity and returns it on every later
    ''' call. .NET code can use the ColumnNames constants instead.
    ''' </summary>
    Public Function ColumnNamesCOM() As PessoasRNEColumnNames
        If m_PessoasRNEColumnNames Is Nothing Then
            m_PessoasRNEColumnNames = New PessoasRNEColumnNames()
        End If
        Return m_PessoasRNEColumnNames
    End Function

    ''' <summary>
    ''' Each typed accessor hands GetField both its MyFields slot and the column name, then converts
    ''' with the accessor matching the column type, here Int32 for the key. The Overridable keyword
    ''' lets a derived class intercept reads and writes of a single column.
    ''' </summary>
    Public Overridable Property CodPes_Rne As Int32 
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_Rne, ColumnNames.CodPes_Rne))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPes_Rne, ColumnNames.CodPes_Rne), value) 
        End Set
    End Property
            
    ''' <summary>
    ''' String column read and written through GetString and SetString. Its parameter is
    ''' VarChar(14), so longer text has no room in the column.
    ''' </summary>
    Public Overridable Property RegEstrangeiro_Rne As String 
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.RegEstrangeiro_Rne, ColumnNames.RegEstrangeiro_Rne))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.RegEstrangeiro_Rne, ColumnNames.RegEstrangeiro_Rne), value) 
        End Set
    End Property
            
    Public Overridable Property OrgaoEmissor_Rne As String 
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.OrgaoEmissor_Rne, ColumnNames.OrgaoEmissor_Rne))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.OrgaoEmissor_Rne, ColumnNames.OrgaoEmissor_Rne), value) 
        End Set
    End Property
            
    ''' <summary>
    ''' DateTime columns go through GetDateTime and SetDateTime. A null column is detected by the s_
    ''' variant or IsColumnNull, not by this property.
    ''' </summary>
    Public Overridable Property DataExpedicao_Rne As DateTime 
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataExpedicao_Rne, ColumnNames.DataExpedicao_Rne))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataExpedicao_Rne, ColumnNames.DataExpedicao_Rne), value) 
        End Set
    End Property
            
    Public Overridable Property DataChegadaEstrangeiro_Rne As DateTime 
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataChegadaEstrangeiro_Rne, ColumnNames.DataChegadaEstrangeiro_Rne))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataChegadaEstrangeiro_Rne, ColumnNames.DataChegadaEstrangeiro_Rne), value) 
        End Set
    End Property
            
    Public Overridable Property DataNaturEstrangeiro_Rne As DateTime 
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataNaturEstrangeiro_Rne, ColumnNames.DataNaturEstrangeiro_Rne))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataNaturEstrangeiro_Rne, ColumnNames.DataNaturEstrangeiro_Rne), value) 
        End Set
    End Property
            
    ''' <summary>
    ''' Double accessor. Its parameter is the only one declared with adDouble in Parameters.
    ''' </summary>
    Public Overridable Property PortariaNaturalizacao_Rne As Double 
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PortariaNaturalizacao_Rne, ColumnNames.PortariaNaturalizacao_Rne))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.PortariaNaturalizacao_Rne, ColumnNames.PortariaNaturalizacao_Rne), value) 
        End Set
    End Property
            
    ''' <summary>
    ''' Boolean accessor over a Bit column. It cannot express null, so callers who need to tell null
    ''' from False use s_CasadoBrasileiro_Rne or IsColumnNull.
    ''' </summary>
    Public Overridable Property CasadoBrasileiro_Rne As Boolean 
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CasadoBrasileiro_Rne, ColumnNames.CasadoBrasileiro_Rne))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.CasadoBrasileiro_Rne, ColumnNames.CasadoBrasileiro_Rne), value) 
        End Set
    End Property
            
    Public Overridable Property FilhoBrasileiro_Rne As Boolean 
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.FilhoBrasileiro_Rne, ColumnNames.FilhoBrasileiro_Rne))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.FilhoBrasileiro_Rne, ColumnNames.FilhoBrasileiro_Rne), value) 
        End Set
    End Property
            
    Public Overridable Property NacaoOrigem_Rne As String 
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NacaoOrigem_Rne, ColumnNames.NacaoOrigem_Rne))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.NacaoOrigem_Rne, ColumnNames.NacaoOrigem_Rne), value) 
        End Set
    End Property
            
    ''' <summary>
    ''' Required column. ValidaDadosNotNull checks it, and AddNew and GetInfoData copy it without a
    ''' null guard.
    ''' </summary>
    Public Overridable Property DataAlt_Rne As DateTime 
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_Rne, ColumnNames.DataAlt_Rne))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_Rne, ColumnNames.DataAlt_Rne), value) 
        End Set
    End Property
            
    ''' <summary>
    ''' Required column. ValidaDadosNotNull rejects Nothing for it; its parameter is VarChar(8).
    ''' </summary>
    Public Overridable Property UsrAlt_Rne As String 
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_Rne, ColumnNames.UsrAlt_Rne))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_Rne, ColumnNames.UsrAlt_Rne), value) 
        End Set
    End Property
            
    Public Overridable Property NumCid_Rne As Int32 
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCid_Rne, ColumnNames.NumCid_Rne))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCid_Rne, ColumnNames.NumCid_Rne), value) 
        End Set
    End Property
            
    ''' <summary>
    ''' Byte matches the TinyInt parameter, so values run from 0 to 255. An Integer such as 300
    ''' assigned from VB code fails in the conversion to Byte before SetByte is reached.
    ''' </summary>
    Public Overridable Property TmpResidImigrante_Rne As Byte 
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TmpResidImigrante_Rne, ColumnNames.TmpResidImigrante_Rne))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.TmpResidImigrante_Rne, ColumnNames.TmpResidImigrante_Rne), value) 
        End Set
    End Property
            
    Public Overridable Property CondIngImigrante_Rne As Byte 
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.CondIngImigrante_Rne, ColumnNames.CondIngImigrante_Rne))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.CondIngImigrante_Rne, ColumnNames.CondIngImigrante_Rne), value) 
        End Set
    End Property

    ''' <summary>
    ''' String view of the key. A null column reads as String.Empty. Assigning String.Empty, or
    ''' Nothing, which VB's = treats as equal to String.Empty, stores null instead of converting.
    ''' Any other text is converted by SetIntegerAsString and then stored through the typed
    ''' property, so overrides of CodPes_Rne still run.
    ''' </summary>
    Public Overridable Property s_CodPes_Rne As String 
        Get
            ' The null check comes before GetField, so a null column never reaches the
            ' integer-to-string converter.
            If MyBase.IsColumnNull(ColumnNames.CodPes_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_Rne, ColumnNames.CodPes_Rne)) 
        End Get
        Set
            ' Setting "" and then reading gives "" again, because the getter tests IsColumnNull
            ' first.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodPes_Rne)
            Else
                Me.CodPes_Rne = MyBase.SetIntegerAsString(value) 
            End If
        End Set
    End Property
                
    ''' <summary>
    ''' Same null convention as the key. Text values pass through SetStringAsString before reaching
    ''' the typed setter.
    ''' </summary>
    Public Overridable Property s_RegEstrangeiro_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.RegEstrangeiro_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.RegEstrangeiro_Rne, ColumnNames.RegEstrangeiro_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.RegEstrangeiro_Rne)
            Else
                Me.RegEstrangeiro_Rne = MyBase.SetStringAsString(value) 
            End If
        End Set
    End Property
                
    Public Overridable Property s_OrgaoEmissor_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.OrgaoEmissor_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.OrgaoEmissor_Rne, ColumnNames.OrgaoEmissor_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.OrgaoEmissor_Rne)
            Else
                Me.OrgaoEmissor_Rne = MyBase.SetStringAsString(value) 
            End If
        End Set
    End Property
                
    ''' <summary>
    ''' Dates are formatted and parsed by GetDateTimeAsString and SetDateTimeAsString, so the text
    ''' format is decided there, not here. An empty string clears the date to null.
    ''' </summary>
    Public Overridable Property s_DataExpedicao_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.DataExpedicao_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataExpedicao_Rne, ColumnNames.DataExpedicao_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataExpedicao_Rne)
            Else
                Me.DataExpedicao_Rne = MyBase.SetDateTimeAsString(value) 
            End If
        End Set
    End Property
                
    Public Overridable Property s_DataChegadaEstrangeiro_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.DataChegadaEstrangeiro_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataChegadaEstrangeiro_Rne, ColumnNames.DataChegadaEstrangeiro_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataChegadaEstrangeiro_Rne)
            Else
                Me.DataChegadaEstrangeiro_Rne = MyBase.SetDateTimeAsString(value) 
            End If
        End Set
    End Property
                
    Public Overridable Property s_DataNaturEstrangeiro_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.DataNaturEstrangeiro_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataNaturEstrangeiro_Rne, ColumnNames.DataNaturEstrangeiro_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataNaturEstrangeiro_Rne)
            Else
                Me.DataNaturEstrangeiro_Rne = MyBase.SetDateTimeAsString(value) 
            End If
        End Set
    End Property
                
    ''' <summary>
    ''' The Double's string form comes from GetDoubleAsString. Assigning an empty string makes the
    ''' column null rather than zero.
    ''' </summary>
    Public Overridable Property s_PortariaNaturalizacao_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.PortariaNaturalizacao_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PortariaNaturalizacao_Rne, ColumnNames.PortariaNaturalizacao_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.PortariaNaturalizacao_Rne)
            Else
                Me.PortariaNaturalizacao_Rne = MyBase.SetDoubleAsString(value) 
            End If
        End Set
    End Property
                
    ''' <summary>
    ''' Boolean as text. Null reads as "", which keeps null apart from both the True and the False
    ''' string forms.
    ''' </summary>
    Public Overridable Property s_CasadoBrasileiro_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.CasadoBrasileiro_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.CasadoBrasileiro_Rne, ColumnNames.CasadoBrasileiro_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CasadoBrasileiro_Rne)
            Else
                Me.CasadoBrasileiro_Rne = MyBase.SetBooleanAsString(value) 
            End If
        End Set
    End Property
                
    Public Overridable Property s_FilhoBrasileiro_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.FilhoBrasileiro_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.FilhoBrasileiro_Rne, ColumnNames.FilhoBrasileiro_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.FilhoBrasileiro_Rne)
            Else
                Me.FilhoBrasileiro_Rne = MyBase.SetBooleanAsString(value) 
            End If
        End Set
    End Property
                
    Public Overridable Property s_NacaoOrigem_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.NacaoOrigem_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NacaoOrigem_Rne, ColumnNames.NacaoOrigem_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NacaoOrigem_Rne)
            Else
                Me.NacaoOrigem_Rne = MyBase.SetStringAsString(value) 
            End If
        End Set
    End Property
                
    ''' <summary>
    ''' A required column also accepts "" here, which sets it to null. The required-column check
    ''' applies only to PessoasRNEInfo objects passed to AddNew, Insert and Alter.
    ''' </summary>
    Public Overridable Property s_DataAlt_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_Rne, ColumnNames.DataAlt_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_Rne)
            Else
                Me.DataAlt_Rne = MyBase.SetDateTimeAsString(value) 
            End If
        End Set
    End Property
                
    Public Overridable Property s_UsrAlt_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_Rne, ColumnNames.UsrAlt_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_Rne)
            Else
                Me.UsrAlt_Rne = MyBase.SetStringAsString(value) 
            End If
        End Set
    End Property
                
    Public Overridable Property s_NumCid_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCid_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCid_Rne, ColumnNames.NumCid_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumCid_Rne)
            Else
                Me.NumCid_Rne = MyBase.SetIntegerAsString(value) 
            End If
        End Set
    End Property
                
    ''' <summary>
    ''' Byte as text. The converted value goes through the Byte-typed setter, so its 0 to 255 range
    ''' still applies.
    ''' </summary>
    Public Overridable Property s_TmpResidImigrante_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.TmpResidImigrante_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TmpResidImigrante_Rne, ColumnNames.TmpResidImigrante_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TmpResidImigrante_Rne)
            Else
                Me.TmpResidImigrante_Rne = MyBase.SetByteAsString(value) 
            End If
        End Set
    End Property
                
    Public Overridable Property s_CondIngImigrante_Rne As String 
        Get
            If MyBase.IsColumnNull(ColumnNames.CondIngImigrante_Rne) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.CondIngImigrante_Rne, ColumnNames.CondIngImigrante_Rne)) 
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CondIngImigrante_Rne)
            Else
                Me.CondIngImigrante_Rne = MyBase.SetByteAsString(value) 
            End If
        End Set
    End Property


    ''' <summary>
    ''' Builds a positional INSERT from the parameters that CreateParameters appends. Each parameter
    ''' adds "[Name]," to the column list and "?," to the values list, with "@" removed.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
	
        Dim cmd as Command = New CommandClass()
        Dim ParameterNames as New StringBuilder
        Dim ParameterValues as New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Parameter order fixes which ? receives which value. The column list and the placeholders
        ' stay aligned only because one loop builds both from the same collection.
        CreateParameters( cmd )

        For Each param as UAUADODB.Parameter in cmd.Parameters
            ParameterNames.Append( "[")
            ParameterNames.Append( param.Name.Replace("@",""))
            ParameterNames.Append( "]," )

            ParameterValues.Append( "?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma of each list. With fifteen parameters
        ' the result is INSERT INTO [PessoasRNE] ([CodPes_Rne],...,[CondIngImigrante_Rne]) VALUES
        ' (?,...,?) with fifteen placeholders. An empty list would give a length of -1, which
        ' CreateParameters never produces.
        cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ParameterNames.ToString( 0, ParameterNames.Length - 1 ), ParameterValues.ToString(0, ParameterValues.Length - 1 ) )

        Return cmd
	
    End Function

    ''' <summary>
    ''' Uses the same fifteen parameters as the insert. The UPDATE text itself comes from the base
    ''' GetSQLUpdate, built from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
	
        Dim cmd as Command = New CommandClass()
        
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters( cmd )

        cmd.CommandText = MyBase.GetSQLUpdate( cmd.Parameters )
        
        Return cmd
	
    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The declaration text from CriaDeclaracaoParametros comes
    ''' first, then the DELETE with GetWherePrimaryKey's condition, the same layout LoadByPrimaryKey
    ''' uses.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sql as New StringBuilder
        Dim cmd as Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.CodPes_Rne)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros( cmd )
        
        
        ' += keeps the declaration text in front, so the DELETE runs after its parameter is
        ' declared.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        
        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column in the order the properties are declared. The insert relies
    ''' on this order for its placeholders, and a column left out here is neither inserted nor
    ''' updated.
    ''' </summary>
    Private Sub CreateParameters(cmd as UAUADODB.Command)
        cmd.Parameters.Append(Parameters.CodPes_Rne)
        cmd.Parameters.Append(Parameters.RegEstrangeiro_Rne)
        cmd.Parameters.Append(Parameters.OrgaoEmissor_Rne)
        cmd.Parameters.Append(Parameters.DataExpedicao_Rne)
        cmd.Parameters.Append(Parameters.DataChegadaEstrangeiro_Rne)
        cmd.Parameters.Append(Parameters.DataNaturEstrangeiro_Rne)
        cmd.Parameters.Append(Parameters.PortariaNaturalizacao_Rne)
        cmd.Parameters.Append(Parameters.CasadoBrasileiro_Rne)
        cmd.Parameters.Append(Parameters.FilhoBrasileiro_Rne)
        cmd.Parameters.Append(Parameters.NacaoOrigem_Rne)
        cmd.Parameters.Append(Parameters.DataAlt_Rne)
        cmd.Parameters.Append(Parameters.UsrAlt_Rne)
        cmd.Parameters.Append(Parameters.NumCid_Rne)
        cmd.Parameters.Append(Parameters.TmpResidImigrante_Rne)
        cmd.Parameters.Append(Parameters.CondIngImigrante_Rne)
    End Sub	
    
    ''' <summary>
    ''' CodPes_Rne is the only key column listed. LoadByPrimaryKey and the delete command likewise
    ''' bind only that parameter.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

    return New String(){ColumnNames.CodPes_Rne}
    
    End Function

    ''' <summary>
    ''' Nothing until the Joins property is first read.
    ''' </summary>
    Private _joins as JoinsProxy = nothing
    ''' <summary>
    ''' Created on first read and registered with the Query through SetJoins once. Later reads
    ''' return the same proxy, so joins added to it stay attached to the Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins is nothing Then
                _joins = New JoinsProxy()  
                MyBase.Query.SetJoins(_joins)
            end If 
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs the required-column check. Catch followed by a bare Throw passes the same exception on
    ''' with its original stack.
    ''' </summary>
    Private Sub ValidaDados(objPessoasRNEInfo As PessoasRNEInfo)
        Try
            ValidaDadosNotNull(objPessoasRNEInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal codPes_Rne As Int32)
    End Sub

    ''' <summary>
    ''' Collects the names of required columns that are unset into one comma-terminated list and
    ''' throws ExceptionValoresInvalidos once with that list. If both checks fail the list is
    ''' "DataAlt_Rne,UsrAlt_Rne,"; if neither fails, nothing is thrown.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objPessoasRNEInfo As PessoasRNEInfo)

        Dim _ColunasNotNull as String = ""

        Try

            ' DataAlt_Rne counts as missing when it equals the literal written in this condition.
            If objPessoasRNEInfo.DataAlt_Rne = "#12:00:00 AM#" Then
                _ColunasNotNull = _ColunasNotNull + "DataAlt_Rne,"
            End If
             
            ' UsrAlt_Rne is tested only for Nothing, so an empty string passes.
            If objPessoasRNEInfo.UsrAlt_Rne Is Nothing Then
                _ColunasNotNull = _ColunasNotNull + "UsrAlt_Rne,"
            End If
             
             
            If _ColunasNotNull <> "" Then
                   
                ' The first constructor argument is an empty string; the collected column list is
                ' the second.
                Throw New ExceptionValoresInvalidos("",_ColunasNotNull)
                
            End If
            
        Catch ex As Exception
            Throw 
        End Try

    End Sub


    ''' <summary>
    ''' Validates the info, then chooses which row to fill. With rows loaded, it looks up the info's
    ''' key and adds a new row only when that lookup leaves DefaultView at EOF. With no rows loaded,
    ''' it always adds one. It then copies every column from the info into the chosen row.
    ''' </summary>
    Public Overloads Sub AddNew(objPessoasRNEInfo As PessoasRNEInfo)

        Try

            ValidaDados(objPessoasRNEInfo)

            If me.RowCount <> 0 Then
                ' When a row with the same key is found, the assignments below overwrite it
                ' instead of creating a second row with that key.
                Me.FindByPrimaryKey(objPessoasRNEInfo)

                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If
        
            ' The key, DataAlt_Rne and UsrAlt_Rne are copied without a null check, the last two
            ' being the columns ValidaDados requires. Every other column copies null as null.
            Me.CodPes_Rne = objPessoasRNEInfo.CodPes_Rne
            ' Null state is read from the info by column name and reproduced with SetColumnNull. A
            ' null in the info therefore clears any value a reused row already held.
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().RegEstrangeiro_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().RegEstrangeiro_Rne)
            Else
                Me.RegEstrangeiro_Rne = objPessoasRNEInfo.RegEstrangeiro_Rne
            End If
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().OrgaoEmissor_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().OrgaoEmissor_Rne)
            Else
                Me.OrgaoEmissor_Rne = objPessoasRNEInfo.OrgaoEmissor_Rne
            End If
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().DataExpedicao_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().DataExpedicao_Rne)
            Else
                Me.DataExpedicao_Rne = objPessoasRNEInfo.DataExpedicao_Rne
            End If
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().DataChegadaEstrangeiro_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().DataChegadaEstrangeiro_Rne)
            Else
                Me.DataChegadaEstrangeiro_Rne = objPessoasRNEInfo.DataChegadaEstrangeiro_Rne
            End If
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().DataNaturEstrangeiro_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().DataNaturEstrangeiro_Rne)
            Else
                Me.DataNaturEstrangeiro_Rne = objPessoasRNEInfo.DataNaturEstrangeiro_Rne
            End If
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().PortariaNaturalizacao_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().PortariaNaturalizacao_Rne)
            Else
                Me.PortariaNaturalizacao_Rne = objPessoasRNEInfo.PortariaNaturalizacao_Rne
            End If
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().CasadoBrasileiro_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().CasadoBrasileiro_Rne)
            Else
                Me.CasadoBrasileiro_Rne = objPessoasRNEInfo.CasadoBrasileiro_Rne
            End If
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().FilhoBrasileiro_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().FilhoBrasileiro_Rne)
            Else
                Me.FilhoBrasileiro_Rne = objPessoasRNEInfo.FilhoBrasileiro_Rne
            End If
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().NacaoOrigem_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().NacaoOrigem_Rne)
            Else
                Me.NacaoOrigem_Rne = objPessoasRNEInfo.NacaoOrigem_Rne
            End If
            ' Required audit columns are assigned directly. ValidaDados has already thrown if
            ' either was unset in the info.
            Me.DataAlt_Rne = objPessoasRNEInfo.DataAlt_Rne
            Me.UsrAlt_Rne = objPessoasRNEInfo.UsrAlt_Rne
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().NumCid_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().NumCid_Rne)
            Else
                Me.NumCid_Rne = objPessoasRNEInfo.NumCid_Rne
            End If
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().TmpResidImigrante_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().TmpResidImigrante_Rne)
            Else
                Me.TmpResidImigrante_Rne = objPessoasRNEInfo.TmpResidImigrante_Rne
            End If
            If objPessoasRNEInfo.IsColumnNull(objPessoasRNEInfo.ColumnNames().CondIngImigrante_Rne) Then
                Me.SetColumnNull(objPessoasRNEInfo.ColumnNames().CondIngImigrante_Rne)
            Else
                Me.CondIngImigrante_Rne = objPessoasRNEInfo.CondIngImigrante_Rne
            End If

        Catch ex As Exception
            Throw             
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert. When it throws, the base Insert is never called by
    ''' this method.
    ''' </summary>
    Public Overloads Sub Insert(objPessoasRNEInfo As PessoasRNEInfo)

        Try

            ValidaDados(objPessoasRNEInfo)

            MyBase.Insert(CType(objPessoasRNEInfo, Info))

        Catch ex As Exception
            Throw             
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as Insert: the required-column check first, then the base Alter with the info
    ''' viewed as Info.
    ''' </summary>
    Public Overloads Sub Alter(objPessoasRNEInfo As PessoasRNEInfo)

        Try

            ValidaDados(objPessoasRNEInfo)

            MyBase.Alter(CType(objPessoasRNEInfo, Info))

        Catch ex As Exception
            Throw             
        End Try

    End Sub


    ''' <summary>
    ''' Builds an info carrying only the key and reuses the Info overload, so both deletes share the
    ''' removal of the local row.
    ''' </summary>
    Public Overloads Sub Delete(ByVal codPes_Rne As Int32)

        Try

            ValidaDELETE(codPes_Rne)
            Dim objInfo As PessoasRNEInfo = New PessoasRNEInfo()
            objInfo.CodPes_Rne = codPes_Rne 

            Delete(objInfo)

        Catch ex As Exception
            Throw 
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base, then removes the row with the same key from the rows loaded here,
    ''' so the local set matches the database.
    ''' </summary>
    Public Overloads Sub Delete(objPessoasRNEInfo as PessoasRNEInfo)

        ' Sub alterada para resolver problema de atualizacao em duas estacoes nao pode mudar linha de posicao

        Dim objScan As New PessoasRNE
        Try

            ValidaDELETE(objPessoasRNEInfo.CodPes_Rne)
            ' The base delete comes first. If it throws, the local rows are left as they were.
            MyBase.Delete(CType(objPessoasRNEInfo, Info))

            If Me.RowCount <> 0 Then 
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored afterwards. The caller's current row and filter therefore survive the
                ' lookup.
                Me.ArmazenarPosicaoEFiltro()

                Dim objInfo As PessoasRNEInfo = New PessoasRNEInfo()

                objInfo.CodPes_Rne = objPessoasRNEInfo.CodPes_Rne 

                ' The lookup uses a fresh info holding only the key, not the caller's object.
                Me.FindByPrimaryKey(objInfo)
                If Not Me.DefaultView.EOF Then
                    ' The delete and the AcceptChanges both use adAffectCurrent, so only the row
                    ' found for this key is affected.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw 
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When the view has no current row
    ''' (EOF or BOF), the object comes back with no fields set.
    ''' </summary>
    Public Function GetInfoData() As PessoasRNEInfo

        Dim objInfo As New PessoasRNEInfo()

        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
        
            objInfo.CodPes_Rne = Me.CodPes_Rne


            ' Nullable columns are copied only when not null, so a null column leaves the info's
            ' own default in place. The string names used here are the same values as the
            ' ColumnNames constants.
            If Not Me.IsColumnNull("RegEstrangeiro_Rne") Then
            
                objInfo.RegEstrangeiro_Rne = Me.RegEstrangeiro_Rne
            End If

            If Not Me.IsColumnNull("OrgaoEmissor_Rne") Then
            
                objInfo.OrgaoEmissor_Rne = Me.OrgaoEmissor_Rne
            End If

            If Not Me.IsColumnNull("DataExpedicao_Rne") Then
            
                objInfo.DataExpedicao_Rne = Me.DataExpedicao_Rne
            End If

            If Not Me.IsColumnNull("DataChegadaEstrangeiro_Rne") Then
            
                objInfo.DataChegadaEstrangeiro_Rne = Me.DataChegadaEstrangeiro_Rne
            End If

            If Not Me.IsColumnNull("DataNaturEstrangeiro_Rne") Then
            
                objInfo.DataNaturEstrangeiro_Rne = Me.DataNaturEstrangeiro_Rne
            End If

            If Not Me.IsColumnNull("PortariaNaturalizacao_Rne") Then
            
                objInfo.PortariaNaturalizacao_Rne = Me.PortariaNaturalizacao_Rne
            End If

            If Not Me.IsColumnNull("CasadoBrasileiro_Rne") Then
            
                objInfo.CasadoBrasileiro_Rne = Me.CasadoBrasileiro_Rne
            End If

            If Not Me.IsColumnNull("FilhoBrasileiro_Rne") Then
            
                objInfo.FilhoBrasileiro_Rne = Me.FilhoBrasileiro_Rne
            End If

            If Not Me.IsColumnNull("NacaoOrigem_Rne") Then
            
                objInfo.NacaoOrigem_Rne = Me.NacaoOrigem_Rne
            End If

            ' DataAlt_Rne and UsrAlt_Rne are copied unguarded, matching AddNew and the
            ' required-column check.
            objInfo.DataAlt_Rne = Me.DataAlt_Rne
            objInfo.UsrAlt_Rne = Me.UsrAlt_Rne

            If Not Me.IsColumnNull("NumCid_Rne") Then
            
                objInfo.NumCid_Rne = Me.NumCid_Rne
            End If

            If Not Me.IsColumnNull("TmpResidImigrante_Rne") Then
            
                objInfo.TmpResidImigrante_Rne = Me.TmpResidImigrante_Rne
            End If

            If Not Me.IsColumnNull("CondIngImigrante_Rne") Then
            
                objInfo.CondIngImigrante_Rne = Me.CondIngImigrante_Rne
            End If

        End If

        Return objInfo

    End Function

    ''' <summary>
    ''' Factory properties for each column's ADO parameter. Every read calls CriaADODBAParameter
    ''' again, and nothing is stored in this class. The names carry the "@" prefix that the insert
    ''' and join code strip to get column names.
    ''' </summary>
    <ComVisible(False)> _
    Public class Parameters 
    
        ''' <summary>
        ''' Size 0 is passed for Int, DateTime, Bit and TinyInt parameters. Explicit sizes appear
        ''' only for VarChar columns and the Double.
        ''' </summary>
        Public Shared ReadOnly Property CodPes_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@CodPes_Rne" , SqlDbType.Int, 0)
        End Get 
        End Property
        Public Shared ReadOnly Property RegEstrangeiro_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@RegEstrangeiro_Rne" , SqlDbType.VarChar, 14)
        End Get 
        End Property
        Public Shared ReadOnly Property OrgaoEmissor_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@OrgaoEmissor_Rne" , SqlDbType.VarChar, 20)
        End Get 
        End Property
        Public Shared ReadOnly Property DataExpedicao_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataExpedicao_Rne" , SqlDbType.DateTime, 0)
        End Get 
        End Property
        Public Shared ReadOnly Property DataChegadaEstrangeiro_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataChegadaEstrangeiro_Rne" , SqlDbType.DateTime, 0)
        End Get 
        End Property
        Public Shared ReadOnly Property DataNaturEstrangeiro_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataNaturEstrangeiro_Rne" , SqlDbType.DateTime, 0)
        End Get 
        End Property
        Public Shared ReadOnly Property PortariaNaturalizacao_Rne As UAUADODB.Parameter
        Get
            ' The only parameter built from a UAUADODB.DataTypeEnum value rather than SqlDbType.
            ' It uses the four-argument overload with 16 and 0.
            Return UAUADODBUtil.CriaADODBAParameter("@PortariaNaturalizacao_Rne" , UAUADODB.DataTypeEnum.adDouble , 16, 0)
        End Get 
        End Property
        Public Shared ReadOnly Property CasadoBrasileiro_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@CasadoBrasileiro_Rne" , SqlDbType.Bit, 0)
        End Get 
        End Property
        Public Shared ReadOnly Property FilhoBrasileiro_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@FilhoBrasileiro_Rne" , SqlDbType.Bit, 0)
        End Get 
        End Property
        Public Shared ReadOnly Property NacaoOrigem_Rne As UAUADODB.Parameter
        Get
            ' VarChar(5), the shortest text column in the table.
            Return UAUADODBUtil.CriaADODBAParameter("@NacaoOrigem_Rne" , SqlDbType.VarChar, 5)
        End Get 
        End Property
        Public Shared ReadOnly Property DataAlt_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Rne" , SqlDbType.DateTime, 0)
        End Get 
        End Property
        Public Shared ReadOnly Property UsrAlt_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Rne" , SqlDbType.VarChar, 8)
        End Get 
        End Property
        Public Shared ReadOnly Property NumCid_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@NumCid_Rne" , SqlDbType.Int, 0)
        End Get 
        End Property
        Public Shared ReadOnly Property TmpResidImigrante_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@TmpResidImigrante_Rne" , SqlDbType.TinyInt, 0)
        End Get 
        End Property
        Public Shared ReadOnly Property CondIngImigrante_Rne As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@CondIngImigrante_Rne" , SqlDbType.TinyInt, 0)
        End Get 
        End Property

    End Class

    ''' <summary>
    ''' Exposed to COM through ComClass, which turns these instance properties into COM members.
    ''' ColumnNames, hidden from COM, holds the same strings as constants. COM callers reach this
    ''' class through ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class PessoasRNEColumnNames

        Public ReadOnly Property CodPes_Rne() As String
            Get
                Return "CodPes_Rne"
            End Get
        End Property
        Public ReadOnly Property RegEstrangeiro_Rne() As String
            Get
                Return "RegEstrangeiro_Rne"
            End Get
        End Property
        Public ReadOnly Property OrgaoEmissor_Rne() As String
            Get
                Return "OrgaoEmissor_Rne"
            End Get
        End Property
        Public ReadOnly Property DataExpedicao_Rne() As String
            Get
                Return "DataExpedicao_Rne"
            End Get
        End Property
        Public ReadOnly Property DataChegadaEstrangeiro_Rne() As String
            Get
                Return "DataChegadaEstrangeiro_Rne"
            End Get
        End Property
        Public ReadOnly Property DataNaturEstrangeiro_Rne() As String
            Get
                Return "DataNaturEstrangeiro_Rne"
            End Get
        End Property
        Public ReadOnly Property PortariaNaturalizacao_Rne() As String
            Get
                Return "PortariaNaturalizacao_Rne"
            End Get
        End Property
        Public ReadOnly Property CasadoBrasileiro_Rne() As String
            Get
                Return "CasadoBrasileiro_Rne"
            End Get
        End Property
        Public ReadOnly Property FilhoBrasileiro_Rne() As String
            Get
                Return "FilhoBrasileiro_Rne"
            End Get
        End Property
        Public ReadOnly Property NacaoOrigem_Rne() As String
            Get
                Return "NacaoOrigem_Rne"
            End Get
        End Property
        Public ReadOnly Property DataAlt_Rne() As String
            Get
                Return "DataAlt_Rne"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Rne() As String
            Get
                Return "UsrAlt_Rne"
            End Get
        End Property
        Public ReadOnly Property NumCid_Rne() As String
            Get
                Return "NumCid_Rne"
            End Get
        End Property
        Public ReadOnly Property TmpResidImigrante_Rne() As String
            Get
                Return "TmpResidImigrante_Rne"
            End Get
        End Property
        Public ReadOnly Property CondIngImigrante_Rne() As String
            Get
                Return "CondIngImigrante_Rne"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time constants used by the tear-offs, typed accessors and the key list. They must
    ''' match the PessoasRNEColumnNames strings and the Parameters names with "@" removed, because
    ''' join keys and insert columns are derived from those.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
            
        Public Const CodPes_Rne As String = "CodPes_Rne"
        Public Const RegEstrangeiro_Rne As String = "RegEstrangeiro_Rne"
        Public Const OrgaoEmissor_Rne As String = "OrgaoEmissor_Rne"
        Public Const DataExpedicao_Rne As String = "DataExpedicao_Rne"
        Public Const DataChegadaEstrangeiro_Rne As String = "DataChegadaEstrangeiro_Rne"
        Public Const DataNaturEstrangeiro_Rne As String = "DataNaturEstrangeiro_Rne"
        Public Const PortariaNaturalizacao_Rne As String = "PortariaNaturalizacao_Rne"
        Public Const CasadoBrasileiro_Rne As String = "CasadoBrasileiro_Rne"
        Public Const FilhoBrasileiro_Rne As String = "FilhoBrasileiro_Rne"
        Public Const NacaoOrigem_Rne As String = "NacaoOrigem_Rne"
        Public Const DataAlt_Rne As String = "DataAlt_Rne"
        Public Const UsrAlt_Rne As String = "UsrAlt_Rne"
        Public Const NumCid_Rne As String = "NumCid_Rne"
        Public Const TmpResidImigrante_Rne As String = "TmpResidImigrante_Rne"
        Public Const CondIngImigrante_Rne As String = "CondIngImigrante_Rne"

    
    End Class

    Public Sub Item(Index As Integer)
        ' An index at or past RowCount steps through every row and leaves the cursor on the
        ' last row.
        If Index >= RowCount Then
            ' With no rows, any index lands in this branch, and the loop from 0 to -2 runs zero
            ' times, so the method only rewinds. With RowCount 5 and Index 7, the loop moves four
            ' times to the fifth row.
            Me.Rewind()
            For Contador As Integer = 0 to (Me.RowCount - 2)
                Me.MoveNext()
            Next
        Else
            ' Negative indexes and 0 both leave the cursor on the first row.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' Index 3 rewinds and moves three times, landing on the fourth row, zero-based
                ' index 3.
                For Contador As Integer = 0 to (Index - 1)
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub  

    ''' <summary>
    ''' Holds one Field reference per column, which every typed accessor passes to GetField. All
    ''' slots start as Nothing.
    ''' </summary>
    Private class MyFields
        Private _CodPes_Rne As Field
        Private _RegEstrangeiro_Rne As Field
        Private _OrgaoEmissor_Rne As Field
        Private _DataExpedicao_Rne As Field
        Private _DataChegadaEstrangeiro_Rne As Field
        Private _DataNaturEstrangeiro_Rne As Field
        Private _PortariaNaturalizacao_Rne As Field
        Private _CasadoBrasileiro_Rne As Field
        Private _FilhoBrasileiro_Rne As Field
        Private _NacaoOrigem_Rne As Field
        Private _DataAlt_Rne As Field
        Private _UsrAlt_Rne As Field
        Private _NumCid_Rne As Field
        Private _TmpResidImigrante_Rne As Field
        Private _CondIngImigrante_Rne As Field

        Public Property CodPes_Rne As Field
            Get
                Return _CodPes_Rne
            End Get
            Set
                _CodPes_Rne = value
            End Set
        End Property

        Public Property RegEstrangeiro_Rne As Field
            Get
                Return _RegEstrangeiro_Rne
            End Get
            Set
                _RegEstrangeiro_Rne = value
            End Set
        End Property

        Public Property OrgaoEmissor_Rne As Field
            Get
                Return _OrgaoEmissor_Rne
            End Get
            Set
                _OrgaoEmissor_Rne = value
            End Set
        End Property

        Public Property DataExpedicao_Rne As Field
            Get
                Return _DataExpedicao_Rne
            End Get
            Set
                _DataExpedicao_Rne = value
            End Set
        End Property

        Public Property DataChegadaEstrangeiro_Rne As Field
            Get
                Return _DataChegadaEstrangeiro_Rne
            End Get
            Set
                _DataChegadaEstrangeiro_Rne = value
            End Set
        End Property

        Public Property DataNaturEstrangeiro_Rne As Field
            Get
                Return _DataNaturEstrangeiro_Rne
            End Get
            Set
                _DataNaturEstrangeiro_Rne = value
            End Set
        End Property

        Public Property PortariaNaturalizacao_Rne As Field
            Get
                Return _PortariaNaturalizacao_Rne
            End Get
            Set
                _PortariaNaturalizacao_Rne = value
            End Set
        End Property

        Public Property CasadoBrasileiro_Rne As Field
            Get
                Return _CasadoBrasileiro_Rne
            End Get
            Set
                _CasadoBrasileiro_Rne = value
            End Set
        End Property

        Public Property FilhoBrasileiro_Rne As Field
            Get
                Return _FilhoBrasileiro_Rne
            End Get
            Set
                _FilhoBrasileiro_Rne = value
            End Set
        End Property

        Public Property NacaoOrigem_Rne As Field
            Get
                Return _NacaoOrigem_Rne
            End Get
            Set
                _NacaoOrigem_Rne = value
            End Set
        End Property

        Public Property DataAlt_Rne As Field
            Get
                Return _DataAlt_Rne
            End Get
            Set
                _DataAlt_Rne = value
            End Set
        End Property

        Public Property UsrAlt_Rne As Field
            Get
                Return _UsrAlt_Rne
            End Get
            Set
                _UsrAlt_Rne = value
            End Set
        End Property

        Public Property NumCid_Rne As Field
            Get
                Return _NumCid_Rne
            End Get
            Set
                _NumCid_Rne = value
            End Set
        End Property

        Public Property TmpResidImigrante_Rne As Field
            Get
                Return _TmpResidImigrante_Rne
            End Get
            Set
                _TmpResidImigrante_Rne = value
            End Set
        End Property

        Public Property CondIngImigrante_Rne As Field
            Get
                Return _CondIngImigrante_Rne
            End Get
            Set
                _CondIngImigrante_Rne = value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' One MyFields per entity, created with the object.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Nothing until the Where property is first read.
    ''' </summary>
    Private _whereClause As WhereClause = nothing
    ''' <summary>
    ''' Nothing until the Aggregate property is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = nothing

    ''' <summary>
    ''' Built lazily with Me as its entity, so every where builder feeds this entity's Query. The
    ''' same clause, with its cache, is returned on later reads, and WhereClauseReset is the way to
    ''' start over.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Built lazily in the same way as Where. The returned clause keeps its cached aggregate
    ''' parameters until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


End Class
