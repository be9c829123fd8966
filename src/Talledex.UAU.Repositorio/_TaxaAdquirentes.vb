' Maps the TaxaAdquirentes table onto the SqlClientEntity base. Typed properties read and write
' the current row's columns, and string-typed s_ twins turn an empty string into a null column.
' Where, Aggregate and Joins build query conditions that are registered with the base Query
' object; each is created lazily and cached per entity. The load methods and the insert, update
' and delete command builders produce SQL text and ADO parameters, with Num_tad as the only key
' and the identity. The parameter objects and column names come from the Parameters and
' ColumnNames classes in the other part of this partial class.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Public MustInherit Class _TaxaAdquirentes
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name placed into every SQL statement built here, and the table
    ''' under which where conditions are registered.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "TaxaAdquirentes"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Offers two routes per column. The plain properties cache the first WhereParameter and keep
    ''' returning it. The TearOff properties register a new one on every read, which allows several
    ''' conditions on one column, such as both ends of a range.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept. The tear-off holds no per-column state, so one instance
        ''' serves every column.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "WhereParameter TearOff's"
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_tad() As WhereParameter
                Get
                    ' Every read builds a new equality parameter and adds it to the entity's query
                    ' under QuerySource, so reading this property twice adds two conditions.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_tad, Parameters.Num_tad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CAPTarifa_tad() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CAPTarifa_tad, Parameters.CAPTarifa_tad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodCategFinan_tad() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodCategFinan_tad, Parameters.CodCategFinan_tad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodBandeira_tad() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodBandeira_tad, Parameters.CodBandeira_tad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumModalidade_tad() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumModalidade_tad, Parameters.NumModalidade_tad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumAdq_tad() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumAdq_tad, Parameters.NumAdq_tad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumParcelas_tad() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumParcelas_tad, Parameters.NumParcelas_tad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Taxa_tad() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Taxa_tad, Parameters.Taxa_tad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_tad() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_tad, Parameters.UsrCad_tad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataCad_tad() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_tad, Parameters.DataCad_tad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property TipoMovimentacao_tad() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoMovimentacao_tad, Parameters.TipoMovimentacao_tad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Only the first read registers a condition. Later reads return the same object, so
        ''' changes made through it apply to that one condition rather than adding another.
        ''' </summary>
        Public ReadOnly Property Num_tad() As WhereParameter
            Get
                If _Num_tad_W Is Nothing Then
                    _Num_tad_W = TearOff.Num_tad
                End If
                Return _Num_tad_W
            End Get
        End Property

        Public ReadOnly Property CAPTarifa_tad() As WhereParameter
            Get
                If _CAPTarifa_tad_W Is Nothing Then
                    _CAPTarifa_tad_W = TearOff.CAPTarifa_tad
                End If
                Return _CAPTarifa_tad_W
            End Get
        End Property

        Public ReadOnly Property CodCategFinan_tad() As WhereParameter
            Get
                If _CodCategFinan_tad_W Is Nothing Then
                    _CodCategFinan_tad_W = TearOff.CodCategFinan_tad
                End If
                Return _CodCategFinan_tad_W
            End Get
        End Property

        Public ReadOnly Property CodBandeira_tad() As WhereParameter
            Get
                If _CodBandeira_tad_W Is Nothing Then
                    _CodBandeira_tad_W = TearOff.CodBandeira_tad
                End If
                Return _CodBandeira_tad_W
            End Get
        End Property

        Public ReadOnly Property NumModalidade_tad() As WhereParameter
            Get
                If _NumModalidade_tad_W Is Nothing Then
                    _NumModalidade_tad_W = TearOff.NumModalidade_tad
                End If
                Return _NumModalidade_tad_W
            End Get
        End Property

        Public ReadOnly Property NumAdq_tad() As WhereParameter
            Get
                If _NumAdq_tad_W Is Nothing Then
                    _NumAdq_tad_W = TearOff.NumAdq_tad
                End If
                Return _NumAdq_tad_W
            End Get
        End Property

        Public ReadOnly Property NumParcelas_tad() As WhereParameter
            Get
                If _NumParcelas_tad_W Is Nothing Then
                    _NumParcelas_tad_W = TearOff.NumParcelas_tad
                End If
                Return _NumParcelas_tad_W
            End Get
        End Property

        Public ReadOnly Property Taxa_tad() As WhereParameter
            Get
                If _Taxa_tad_W Is Nothing Then
                    _Taxa_tad_W = TearOff.Taxa_tad
                End If
                Return _Taxa_tad_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_tad() As WhereParameter
            Get
                If _UsrCad_tad_W Is Nothing Then
                    _UsrCad_tad_W = TearOff.UsrCad_tad
                End If
                Return _UsrCad_tad_W
            End Get
        End Property

        Public ReadOnly Property DataCad_tad() As WhereParameter
            Get
                If _DataCad_tad_W Is Nothing Then
                    _DataCad_tad_W = TearOff.DataCad_tad
                End If
                Return _DataCad_tad_W
            End Get
        End Property

        Public ReadOnly Property TipoMovimentacao_tad() As WhereParameter
            Get
                If _TipoMovimentacao_tad_W Is Nothing Then
                    _TipoMovimentacao_tad_W = TearOff.TipoMovimentacao_tad
                End If
                Return _TipoMovimentacao_tad_W
            End Get
        End Property

        ''' <summary>
        ''' Caches behind the properties above; only WhereClauseReset sets them back to Nothing.
        ''' </summary>
        Private _Num_tad_W As WhereParameter = Nothing
        Private _CAPTarifa_tad_W As WhereParameter = Nothing
        Private _CodCategFinan_tad_W As WhereParameter = Nothing
        Private _CodBandeira_tad_W As WhereParameter = Nothing
        Private _NumModalidade_tad_W As WhereParameter = Nothing
        Private _NumAdq_tad_W As WhereParameter = Nothing
        Private _NumParcelas_tad_W As WhereParameter = Nothing
        Private _Taxa_tad_W As WhereParameter = Nothing
        Private _UsrCad_tad_W As WhereParameter = Nothing
        Private _DataCad_tad_W As WhereParameter = Nothing
        Private _TipoMovimentacao_tad_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the ones registered in the query. Clearing only
        ''' the cache would leave the old conditions in the query, and the next property read would
        ''' register a duplicate.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_tad_W = Nothing
            _CAPTarifa_tad_W = Nothing
            _CodCategFinan_tad_W = Nothing
            _CodBandeira_tad_W = Nothing
            _NumModalidade_tad_W = Nothing
            _NumAdq_tad_W = Nothing
            _NumParcelas_tad_W = Nothing
            _Taxa_tad_W = Nothing
            _UsrCad_tad_W = Nothing
            _DataCad_tad_W = Nothing
            _TipoMovimentacao_tad_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every condition built through this clause; fixed at
        ''' construction.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same pattern as WhereClause for aggregate columns: the cached properties
    ''' register once, and the TearOff properties register on every read. Unlike the where
    ''' registration, AddAggregateParameter takes no table argument.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_tad() As AggregateParameter
                Get
                    ' A new aggregate parameter is built and added to the query on each read.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_tad, Parameters.Num_tad)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CAPTarifa_tad() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CAPTarifa_tad, Parameters.CAPTarifa_tad)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodCategFinan_tad() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodCategFinan_tad, Parameters.CodCategFinan_tad)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodBandeira_tad() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodBandeira_tad, Parameters.CodBandeira_tad)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumModalidade_tad() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumModalidade_tad, Parameters.NumModalidade_tad)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumAdq_tad() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumAdq_tad, Parameters.NumAdq_tad)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumParcelas_tad() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumParcelas_tad, Parameters.NumParcelas_tad)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Taxa_tad() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Taxa_tad, Parameters.Taxa_tad)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_tad() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_tad, Parameters.UsrCad_tad)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property DataCad_tad() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_tad, Parameters.DataCad_tad)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property TipoMovimentacao_tad() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoMovimentacao_tad, Parameters.TipoMovimentacao_tad)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached after the first read. These fields use the _W suffix, just as in WhereClause.
        ''' </summary>
        Public ReadOnly Property Num_tad() As AggregateParameter
            Get
                If _Num_tad_W Is Nothing Then
                    _Num_tad_W = TearOff.Num_tad
                End If
                Return _Num_tad_W
            End Get
        End Property

        Public ReadOnly Property CAPTarifa_tad() As AggregateParameter
            Get
                If _CAPTarifa_tad_W Is Nothing Then
                    _CAPTarifa_tad_W = TearOff.CAPTarifa_tad
                End If
                Return _CAPTarifa_tad_W
            End Get
        End Property

        Public ReadOnly Property CodCategFinan_tad() As AggregateParameter
            Get
                If _CodCategFinan_tad_W Is Nothing Then
                    _CodCategFinan_tad_W = TearOff.CodCategFinan_tad
                End If
                Return _CodCategFinan_tad_W
            End Get
        End Property

        Public ReadOnly Property CodBandeira_tad() As AggregateParameter
            Get
                If _CodBandeira_tad_W Is Nothing Then
                    _CodBandeira_tad_W = TearOff.CodBandeira_tad
                End If
                Return _CodBandeira_tad_W
            End Get
        End Property

        Public ReadOnly Property NumModalidade_tad() As AggregateParameter
            Get
                If _NumModalidade_tad_W Is Nothing Then
                    _NumModalidade_tad_W = TearOff.NumModalidade_tad
                End If
                Return _NumModalidade_tad_W
            End Get
        End Property

        Public ReadOnly Property NumAdq_tad() As AggregateParameter
            Get
                If _NumAdq_tad_W Is Nothing Then
                    _NumAdq_tad_W = TearOff.NumAdq_tad
                End If
                Return _NumAdq_tad_W
            End Get
        End Property

        Public ReadOnly Property NumParcelas_tad() As AggregateParameter
            Get
                If _NumParcelas_tad_W Is Nothing Then
                    _NumParcelas_tad_W = TearOff.NumParcelas_tad
                End If
                Return _NumParcelas_tad_W
            End Get
        End Property

        Public ReadOnly Property Taxa_tad() As AggregateParameter
            Get
                If _Taxa_tad_W Is Nothing Then
                    _Taxa_tad_W = TearOff.Taxa_tad
                End If
                Return _Taxa_tad_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_tad() As AggregateParameter
            Get
                If _UsrCad_tad_W Is Nothing Then
                    _UsrCad_tad_W = TearOff.UsrCad_tad
                End If
                Return _UsrCad_tad_W
            End Get
        End Property

        Public ReadOnly Property DataCad_tad() As AggregateParameter
            Get
                If _DataCad_tad_W Is Nothing Then
                    _DataCad_tad_W = TearOff.DataCad_tad
                End If
                Return _DataCad_tad_W
            End Get
        End Property

        Public ReadOnly Property TipoMovimentacao_tad() As AggregateParameter
            Get
                If _TipoMovimentacao_tad_W Is Nothing Then
                    _TipoMovimentacao_tad_W = TearOff.TipoMovimentacao_tad
                End If
                Return _TipoMovimentacao_tad_W
            End Get
        End Property

        Private _Num_tad_W As AggregateParameter = Nothing
        Private _CAPTarifa_tad_W As AggregateParameter = Nothing
        Private _CodCategFinan_tad_W As AggregateParameter = Nothing
        Private _CodBandeira_tad_W As AggregateParameter = Nothing
        Private _NumModalidade_tad_W As AggregateParameter = Nothing
        Private _NumAdq_tad_W As AggregateParameter = Nothing
        Private _NumParcelas_tad_W As AggregateParameter = Nothing
        Private _Taxa_tad_W As AggregateParameter = Nothing
        Private _UsrCad_tad_W As AggregateParameter = Nothing
        Private _DataCad_tad_W As AggregateParameter = Nothing
        Private _TipoMovimentacao_tad_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Drops the cached aggregates and flushes them from the query, so a new aggregate set can
        ''' be built on the same entity without leftovers.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_tad_W = Nothing
            _CAPTarifa_tad_W = Nothing
            _CodCategFinan_tad_W = Nothing
            _CodBandeira_tad_W = Nothing
            _NumModalidade_tad_W = Nothing
            _NumAdq_tad_W = Nothing
            _NumParcelas_tad_W = Nothing
            _Taxa_tad_W = Nothing
            _UsrCad_tad_W = Nothing
            _DataCad_tad_W = Nothing
            _TipoMovimentacao_tad_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

    ''' <summary>
    ''' Created on first read and bound to this entity, so every condition built through it lands in
    ''' this entity's Query.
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
    ''' Same lazy creation as Where; the clause lives as long as the entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters and returns the Boolean that LoadFromSql
    ''' reports.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_tad As Short) As Boolean

        ' The dictionary maps the Num_tad ADO parameter to the key value. CriaDeclaracaoParametros
        ' turns it into the text placed before the SELECT.
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim sqlPrimaryKeys As String = ""
        listaParametros.Add(_TaxaAdquirentes.Parameters.Num_tad, Num_tad)

        Dim sqlParameters As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' sqlPrimaryKeys is still empty when it is appended here, so this text ends with WHERE;
        ' the condition itself is added only in the Return.
        sqlParameters += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlPrimaryKeys
        ' The base builds the key condition text; the only key field declared here is Num_tad.
        sqlPrimaryKeys = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlParameters + sqlPrimaryKeys, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM, created on the first request and reused afterwards.
    ''' </summary>
    Private asl As TaxaAdquirentesColumnNames

    Public Function ColumnNamesCOM() As TaxaAdquirentesColumnNames
        If asl Is Nothing Then
            asl = New TaxaAdquirentesColumnNames
        End If
        Return asl
    End Function

    ''' <summary>
    ''' Each typed property passes the base both the column's Field slot from fields and the column
    ''' name. The base then does the typed read or write on the current row.
    ''' </summary>
    Public Overridable Property Num_tad() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Num_tad, ColumnNames.Num_tad))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Num_tad, ColumnNames.Num_tad), value)
        End Set
    End Property

    Public Overridable Property CAPTarifa_tad() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CAPTarifa_tad, ColumnNames.CAPTarifa_tad))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CAPTarifa_tad, ColumnNames.CAPTarifa_tad), value)
        End Set
    End Property

    Public Overridable Property CodCategFinan_tad() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCategFinan_tad, ColumnNames.CodCategFinan_tad))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCategFinan_tad, ColumnNames.CodCategFinan_tad), value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt columns map to Byte, so only values from 0 to 255 can be held.
    ''' </summary>
    Public Overridable Property CodBandeira_tad() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CodBandeira_tad, ColumnNames.CodBandeira_tad))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CodBandeira_tad, ColumnNames.CodBandeira_tad), value)
        End Set
    End Property

    Public Overridable Property NumModalidade_tad() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumModalidade_tad, ColumnNames.NumModalidade_tad))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumModalidade_tad, ColumnNames.NumModalidade_tad), value)
        End Set
    End Property

    Public Overridable Property NumAdq_tad() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAdq_tad, ColumnNames.NumAdq_tad))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAdq_tad, ColumnNames.NumAdq_tad), value)
        End Set
    End Property

    Public Overridable Property NumParcelas_tad() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumParcelas_tad, ColumnNames.NumParcelas_tad))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumParcelas_tad, ColumnNames.NumParcelas_tad), value)
        End Set
    End Property

    ''' <summary>
    ''' Double, matching the adDouble parameter built for this column.
    ''' </summary>
    Public Overridable Property Taxa_tad() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Taxa_tad, ColumnNames.Taxa_tad))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Taxa_tad, ColumnNames.Taxa_tad), value)
        End Set
    End Property

    Public Overridable Property UsrCad_tad() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_tad, ColumnNames.UsrCad_tad))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_tad, ColumnNames.UsrCad_tad), value)
        End Set
    End Property

    ''' <summary>
    ''' A DateTime cannot carry a null, so a null shows up only through IsColumnNull or the empty
    ''' string from s_DataCad_tad.
    ''' </summary>
    Public Overridable Property DataCad_tad() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_tad, ColumnNames.DataCad_tad))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_tad, ColumnNames.DataCad_tad), value)
        End Set
    End Property

    Public Overridable Property TipoMovimentacao_tad() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoMovimentacao_tad, ColumnNames.TipoMovimentacao_tad))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoMovimentacao_tad, ColumnNames.TipoMovimentacao_tad), value)
        End Set
    End Property

    ''' <summary>
    ''' String twin of Num_tad. A null column reads as an empty string. Assigning an empty string,
    ''' or Nothing, which VB string comparison treats as equal to empty, sets the column to null
    ''' instead of parsing.
    ''' </summary>
    Public Overridable Property s_Num_tad() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_tad) Then
                Return String.Empty
            Else
                ' Only reached when the column holds a value, so the base conversion never sees a
                ' null.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_tad, ColumnNames.Num_tad))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_tad)
            Else
                ' Non-empty text is converted by the base and then stored through the typed
                ' property, taking the same path as a direct assignment.
                Me.Num_tad = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CAPTarifa_tad() As String
        Get
            If Me.IsColumnNull(ColumnNames.CAPTarifa_tad) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CAPTarifa_tad, ColumnNames.CAPTarifa_tad))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CAPTarifa_tad)
            Else
                ' Strings still pass through SetStringAsString, so any handling the base applies
                ' to text also applies here.
                Me.CAPTarifa_tad = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCategFinan_tad() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodCategFinan_tad) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCategFinan_tad, ColumnNames.CodCategFinan_tad))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodCategFinan_tad)
            Else
                Me.CodCategFinan_tad = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodBandeira_tad() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodBandeira_tad) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CodBandeira_tad, ColumnNames.CodBandeira_tad))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodBandeira_tad)
            Else
                ' Text converts through SetByteAsString into a Byte, so it must describe a value
                ' from 0 to 255.
                Me.CodBandeira_tad = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumModalidade_tad() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumModalidade_tad) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumModalidade_tad, ColumnNames.NumModalidade_tad))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumModalidade_tad)
            Else
                Me.NumModalidade_tad = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAdq_tad() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumAdq_tad) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAdq_tad, ColumnNames.NumAdq_tad))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumAdq_tad)
            Else
                Me.NumAdq_tad = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "" nulls the column, which AddNew and GetInfoData in the other part
    ''' detect with IsColumnNull; assigning "3" stores 3 as a Byte.
    ''' </summary>
    Public Overridable Property s_NumParcelas_tad() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParcelas_tad) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumParcelas_tad, ColumnNames.NumParcelas_tad))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumParcelas_tad)
            Else
                Me.NumParcelas_tad = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Taxa_tad() As String
        Get
            If Me.IsColumnNull(ColumnNames.Taxa_tad) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Taxa_tad, ColumnNames.Taxa_tad))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Taxa_tad)
            Else
                ' Text is converted to Double by the base SetDoubleAsString, so the accepted
                ' number format is whatever that method parses.
                Me.Taxa_tad = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_tad() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_tad) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_tad, ColumnNames.UsrCad_tad))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_tad)
            Else
                Me.UsrCad_tad = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_tad() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_tad) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_tad, ColumnNames.DataCad_tad))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_tad)
            Else
                ' SetDateTimeAsString does the parsing, and the result goes through DataCad_tad
                ' like any DateTime assignment.
                Me.DataCad_tad = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoMovimentacao_tad() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoMovimentacao_tad) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoMovimentacao_tad, ColumnNames.TipoMovimentacao_tad))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoMovimentacao_tad)
            Else
                Me.TipoMovimentacao_tad = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds one Field reference per column. The typed properties pass these to GetField, and each
    ''' entity owns its own instance through fields.
    ''' </summary>
    Private Class MyFields
        Public Property Num_tad() As Field
            Get
                Return Me._Num_tad
            End Get
            Set(ByVal value As Field)
                Me._Num_tad = value
            End Set
        End Property
        Private _Num_tad As Field
        Public Property CAPTarifa_tad() As Field
            Get
                Return Me._CAPTarifa_tad
            End Get
            Set(ByVal value As Field)
                Me._CAPTarifa_tad = value
            End Set
        End Property
        Private _CAPTarifa_tad As Field
        Public Property CodCategFinan_tad() As Field
            Get
                Return Me._CodCategFinan_tad
            End Get
            Set(ByVal value As Field)
                Me._CodCategFinan_tad = value
            End Set
        End Property
        Private _CodCategFinan_tad As Field
        Public Property CodBandeira_tad() As Field
            Get
                Return Me._CodBandeira_tad
            End Get
            Set(ByVal value As Field)
                Me._CodBandeira_tad = value
            End Set
        End Property
        Private _CodBandeira_tad As Field
        Public Property NumModalidade_tad() As Field
            Get
                Return Me._NumModalidade_tad
            End Get
            Set(ByVal value As Field)
                Me._NumModalidade_tad = value
            End Set
        End Property
        Private _NumModalidade_tad As Field
        Public Property NumAdq_tad() As Field
            Get
                Return Me._NumAdq_tad
            End Get
            Set(ByVal value As Field)
                Me._NumAdq_tad = value
            End Set
        End Property
        Private _NumAdq_tad As Field
        Public Property NumParcelas_tad() As Field
            Get
                Return Me._NumParcelas_tad
            End Get
            Set(ByVal value As Field)
                Me._NumParcelas_tad = value
            End Set
        End Property
        Private _NumParcelas_tad As Field
        Public Property Taxa_tad() As Field
            Get
                Return Me._Taxa_tad
            End Get
            Set(ByVal value As Field)
                Me._Taxa_tad = value
            End Set
        End Property
        Private _Taxa_tad As Field
        Public Property UsrCad_tad() As Field
            Get
                Return Me._UsrCad_tad
            End Get
            Set(ByVal value As Field)
                Me._UsrCad_tad = value
            End Set
        End Property
        Private _UsrCad_tad As Field
        Public Property DataCad_tad() As Field
            Get
                Return Me._DataCad_tad
            End Get
            Set(ByVal value As Field)
                Me._DataCad_tad = value
            End Set
        End Property
        Private _DataCad_tad As Field
        Public Property TipoMovimentacao_tad() As Field
            Get
                Return Me._TipoMovimentacao_tad
            End Get
            Set(ByVal value As Field)
                Me._TipoMovimentacao_tad = value
            End Set
        End Property
        Private _TipoMovimentacao_tad As Field

    End Class
    ''' <summary>
    ''' Created with the entity, so Field slots are never shared between entities.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins. Unlike WhereClause, its TearOff properties first
    ''' look the condition up by column name, so repeated reads return the same JoinCondition
    ''' instead of adding duplicates.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off holds the JoinParameter itself, not this clause, so conditions live in the
        ''' JoinParameter's dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_tad() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    ' The key is the bare column name, the same key AddJoinCondition builds when
                    ' FromJoinClause is Nothing, so both routes reach the same entry.
                    If Me._clause.JoinConditions.ContainsKey("Num_tad") Then
                        joinCond = Me._clause.JoinConditions("Num_tad")
                    Else
                        ' New conditions are equality joins tied to the TaxaAdquirentes table,
                        ' with an empty string and Nothing for the other settings.
                        joinCond = New JoinCondition("Num_tad", Parameters.Num_tad, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaAdquirentes")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CAPTarifa_tad() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CAPTarifa_tad") Then
                        joinCond = Me._clause.JoinConditions("CAPTarifa_tad")
                    Else
                        joinCond = New JoinCondition("CAPTarifa_tad", Parameters.CAPTarifa_tad, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaAdquirentes")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CodCategFinan_tad() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodCategFinan_tad") Then
                        joinCond = Me._clause.JoinConditions("CodCategFinan_tad")
                    Else
                        joinCond = New JoinCondition("CodCategFinan_tad", Parameters.CodCategFinan_tad, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaAdquirentes")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CodBandeira_tad() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodBandeira_tad") Then
                        joinCond = Me._clause.JoinConditions("CodBandeira_tad")
                    Else
                        joinCond = New JoinCondition("CodBandeira_tad", Parameters.CodBandeira_tad, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaAdquirentes")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property NumModalidade_tad() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumModalidade_tad") Then
                        joinCond = Me._clause.JoinConditions("NumModalidade_tad")
                    Else
                        joinCond = New JoinCondition("NumModalidade_tad", Parameters.NumModalidade_tad, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaAdquirentes")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property NumAdq_tad() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumAdq_tad") Then
                        joinCond = Me._clause.JoinConditions("NumAdq_tad")
                    Else
                        joinCond = New JoinCondition("NumAdq_tad", Parameters.NumAdq_tad, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaAdquirentes")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property NumParcelas_tad() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumParcelas_tad") Then
                        joinCond = Me._clause.JoinConditions("NumParcelas_tad")
                    Else
                        joinCond = New JoinCondition("NumParcelas_tad", Parameters.NumParcelas_tad, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaAdquirentes")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Taxa_tad() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Taxa_tad") Then
                        joinCond = Me._clause.JoinConditions("Taxa_tad")
                    Else
                        joinCond = New JoinCondition("Taxa_tad", Parameters.Taxa_tad, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaAdquirentes")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property UsrCad_tad() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_tad") Then
                        joinCond = Me._clause.JoinConditions("UsrCad_tad")
                    Else
                        joinCond = New JoinCondition("UsrCad_tad", Parameters.UsrCad_tad, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaAdquirentes")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property DataCad_tad() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_tad") Then
                        joinCond = Me._clause.JoinConditions("DataCad_tad")
                    Else
                        joinCond = New JoinCondition("DataCad_tad", Parameters.DataCad_tad, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaAdquirentes")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property TipoMovimentacao_tad() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoMovimentacao_tad") Then
                        joinCond = Me._clause.JoinConditions("TipoMovimentacao_tad")
                    Else
                        joinCond = New JoinCondition("TipoMovimentacao_tad", Parameters.TipoMovimentacao_tad, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaAdquirentes")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Empties the shared dictionary and the cached properties together. Clearing only the
        ''' cache would let the next read return the old condition from the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_tad_J = Nothing
            _CAPTarifa_tad_J = Nothing
            _CodCategFinan_tad_J = Nothing
            _CodBandeira_tad_J = Nothing
            _NumModalidade_tad_J = Nothing
            _NumAdq_tad_J = Nothing
            _NumParcelas_tad_J = Nothing
            _Taxa_tad_J = Nothing
            _UsrCad_tad_J = Nothing
            _DataCad_tad_J = Nothing
            _TipoMovimentacao_tad_J = Nothing
        End Sub

        ''' <summary>
        ''' Hands the column to the JoinParameter as a result column of the joined table;
        ''' ClearResultColumn removes all of them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim DictionaryKey As String
            If (FromJoinClause Is Nothing) Then
                DictionaryKey = ColumnParameter.Name.Replace("@", "")
            Else
                DictionaryKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim joinCond As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(DictionaryKey) Then
                joinCond = Me._joinparameter.JoinConditions(DictionaryKey)
            Else
                ' Unlike the tear-off conditions, this one passes Nothing as the table name and
                ' uses the caller's Operand.
                joinCond = New JoinCondition(DictionaryKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCond)
            End If

            Return joinCond
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on each lookup, so
        ''' this cache does not outlive it, but the dictionary check in TearOff still returns the
        ''' same condition.
        ''' </summary>
        Public ReadOnly Property Num_tad() As JoinCondition
            Get
                If _Num_tad_J Is Nothing Then
                    _Num_tad_J = TearOff.Num_tad
                End If

                Return _Num_tad_J
            End Get
        End Property

        Public ReadOnly Property CAPTarifa_tad() As JoinCondition
            Get
                If _CAPTarifa_tad_J Is Nothing Then
                    _CAPTarifa_tad_J = TearOff.CAPTarifa_tad
                End If

                Return _CAPTarifa_tad_J
            End Get
        End Property

        Public ReadOnly Property CodCategFinan_tad() As JoinCondition
            Get
                If _CodCategFinan_tad_J Is Nothing Then
                    _CodCategFinan_tad_J = TearOff.CodCategFinan_tad
                End If

                Return _CodCategFinan_tad_J
            End Get
        End Property

        Public ReadOnly Property CodBandeira_tad() As JoinCondition
            Get
                If _CodBandeira_tad_J Is Nothing Then
                    _CodBandeira_tad_J = TearOff.CodBandeira_tad
                End If

                Return _CodBandeira_tad_J
            End Get
        End Property

        Public ReadOnly Property NumModalidade_tad() As JoinCondition
            Get
                If _NumModalidade_tad_J Is Nothing Then
                    _NumModalidade_tad_J = TearOff.NumModalidade_tad
                End If

                Return _NumModalidade_tad_J
            End Get
        End Property

        Public ReadOnly Property NumAdq_tad() As JoinCondition
            Get
                If _NumAdq_tad_J Is Nothing Then
                    _NumAdq_tad_J = TearOff.NumAdq_tad
                End If

                Return _NumAdq_tad_J
            End Get
        End Property

        Public ReadOnly Property NumParcelas_tad() As JoinCondition
            Get
                If _NumParcelas_tad_J Is Nothing Then
                    _NumParcelas_tad_J = TearOff.NumParcelas_tad
                End If

                Return _NumParcelas_tad_J
            End Get
        End Property

        Public ReadOnly Property Taxa_tad() As JoinCondition
            Get
                If _Taxa_tad_J Is Nothing Then
                    _Taxa_tad_J = TearOff.Taxa_tad
                End If

                Return _Taxa_tad_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_tad() As JoinCondition
            Get
                If _UsrCad_tad_J Is Nothing Then
                    _UsrCad_tad_J = TearOff.UsrCad_tad
                End If

                Return _UsrCad_tad_J
            End Get
        End Property

        Public ReadOnly Property DataCad_tad() As JoinCondition
            Get
                If _DataCad_tad_J Is Nothing Then
                    _DataCad_tad_J = TearOff.DataCad_tad
                End If

                Return _DataCad_tad_J
            End Get
        End Property

        Public ReadOnly Property TipoMovimentacao_tad() As JoinCondition
            Get
                If _TipoMovimentacao_tad_J Is Nothing Then
                    _TipoMovimentacao_tad_J = TearOff.TipoMovimentacao_tad
                End If

                Return _TipoMovimentacao_tad_J
            End Get
        End Property

        Private _Num_tad_J As JoinCondition = Nothing
        Private _CAPTarifa_tad_J As JoinCondition = Nothing
        Private _CodCategFinan_tad_J As JoinCondition = Nothing
        Private _CodBandeira_tad_J As JoinCondition = Nothing
        Private _NumModalidade_tad_J As JoinCondition = Nothing
        Private _NumAdq_tad_J As JoinCondition = Nothing
        Private _NumParcelas_tad_J As JoinCondition = Nothing
        Private _Taxa_tad_J As JoinCondition = Nothing
        Private _UsrCad_tad_J As JoinCondition = Nothing
        Private _DataCad_tad_J As JoinCondition = Nothing
        Private _TipoMovimentacao_tad_J As JoinCondition = Nothing
        ''' <summary>
        ''' The join list entry this clause edits; every condition added here goes into its
        ''' JoinConditions dictionary.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Builds an INSERT with one ? per non-key column, then SELECT ? = SCOPE_IDENTITY(). This
    ''' relies on ADO binding ? placeholders to the command's parameters in the order they were
    ''' appended.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim sqlColumns As StringBuilder = New StringBuilder()
        Dim sqlParameterNames As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends Num_tad last. That is what lets the final ? after the VALUES
        ' list bind to it.
        Me.CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters
            ' Num_tad is left out of the column list because it is the identity field and its
            ' value comes from SCOPE_IDENTITY().
            If p.Name <> Parameters.Num_tad.Name Then

                sqlColumns.Append("[")
                ' Column names are taken from the parameter names with @ removed, so each
                ' parameter name must match its ColumnNames constant.
                sqlColumns.Append(p.Name.Replace("@", ""))
                sqlColumns.Append("],")
                sqlParameterNames.Append("?,")

            End If
        Next

        p = New ParameterClass()

        ' Marked as output so the value assigned by SCOPE_IDENTITY() comes back through this
        ' parameter.
        cmd.Parameters(Parameters.Num_tad.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' Example: ten non-key parameters give ten bracketed column names and ten ? marks.
        ' ToString(0, Length - 1) drops the trailing comma from each list.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                        Me.QuerySource, _
                                        sqlColumns.ToString(0, sqlColumns.Length - 1), _
                                        sqlParameterNames.ToString(0, sqlParameterNames.Length - 1), _
                                        "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert; the statement text comes from the base
    ''' GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Needs only the key parameter. The text is its declaration followed by a DELETE restricted by
    ''' the base's primary key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sqlColumns As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_tad)

        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends every column parameter with Num_tad last; the insert's positional binding depends on
    ''' that order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.CAPTarifa_tad)
        cmd.Parameters.Append(Parameters.CodCategFinan_tad)
        cmd.Parameters.Append(Parameters.CodBandeira_tad)
        cmd.Parameters.Append(Parameters.NumModalidade_tad)
        cmd.Parameters.Append(Parameters.NumAdq_tad)
        cmd.Parameters.Append(Parameters.NumParcelas_tad)
        cmd.Parameters.Append(Parameters.Taxa_tad)
        cmd.Parameters.Append(Parameters.UsrCad_tad)
        cmd.Parameters.Append(Parameters.DataCad_tad)
        cmd.Parameters.Append(Parameters.TipoMovimentacao_tad)
        cmd.Parameters.Append(Parameters.Num_tad)

    End Sub

    ''' <summary>
    ''' Num_tad is the only key field, which is why deletes and key loads take a single Short.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_tad}
    End Function

    ''' <summary>
    ''' Same column as the key; the insert leaves it out of VALUES and reads it back afterwards.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_tad
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, clamping
    ''' out-of-range values instead of failing.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An Index at or beyond RowCount steps RowCount - 1 times from the first row. This
        ' leaves the cursor on the last row instead of raising an error. With no rows,
        ' RowCount is 0, so any Index of 0 or more takes this branch and only Rewind runs.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

            Return
        End If

        ' A negative Index clamps to the first row.
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        ' Example: with Index 3 and 10 rows, the cursor rewinds and MoveNext runs for i = 0 to 2,
        ' three steps, stopping on the fourth row.
        MyBase.Rewind()
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is registered with the query only on first access; later reads return the list
    ''' already attached.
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

    ''' <summary>
    ''' Adds an indexer by alias over the base join list, returning JoinClause wrappers.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each read wraps the stored JoinParameter in a new JoinClause, so clause objects are not
        ''' shared between lookups. An alias not in the list returns Nothing rather than throwing.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

End Class
