' Maps the CurvaABC table to an abstract ADO-based entity built on SqlClientEntity, so rows can be
' loaded, edited, inserted, updated and deleted through typed members. The nested WhereClause,
' AggregateClause and JoinClause classes each write parameters into the entity's Query. Their
' cached column properties register a column once, while their tear-off properties register again
' on every read. The Parameters factory and the order in CreateParameters drive the insert, update
' and delete commands that the entity overrides. The typed and string properties read and write
' the current recordset row through GetField. The Info-based AddNew, Insert, Alter and Delete
' validate a CurvaABCInfo before calling the base operations, and GetInfoData copies the current
' row back into a new CurvaABCInfo.
Imports System
Imports System.Data
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB

''' <summary>
''' This is the base entity for the CurvaABC table. It provides typed column properties, string
''' property forms, WHERE, aggregate and join builders, command construction, and validated add,
''' insert, alter and delete operations.
''' </summary>
Public MustInherit Class _CurvaABC
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Holds one cached WhereParameter per column and a lazily built tear-off. Both write into the
    ''' entity given to the constructor, so a WhereClause only ever changes that entity's query.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity supplies both Query, which receives each condition, and QuerySource, which is
        ''' passed along with it. The Where property passes Me here.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off adds a new WHERE parameter to the query on every property read. Call it
        ''' directly only to place a second condition on the same column; the properties below
        ''' cache one parameter per column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One tear-off serves every cached property of this clause. It keeps no per-column
                ' state, so sharing it does not merge separate columns' parameters.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Reaches the entity through the clause's private _entity field. A nested class may read
        ''' its container's private members, so no public accessor is needed.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter
            ''' <summary>
            ''' The clause reference is stored once and never replaced, so every parameter built
            ''' here goes to the same entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every column filter starts with the Igual operand. Each read builds a new
            ''' parameter and adds it to the entity's query for QuerySource.
            ''' </summary>
            Public ReadOnly Property Num_abc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Pairs the constant column name with a parameter newly built by the
                    ' Parameters factory. The value slot is therefore not shared with any command
                    ' or with another condition.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_abc, Parameters.Num_abc, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    ' QuerySource goes in with the condition, so it carries the table name set in
                    ' the entity constructor ("CurvaABC" unless changed).
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaOrc_abc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' EmpresaOrc_abc is backed by a SmallInt parameter, so a value set on this
                    ' condition has to fit in a Short.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaOrc_abc, Parameters.EmpresaOrc_abc, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraOrc_abc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' ObraOrc_abc is backed by a VarChar parameter of size 5.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ObraOrc_abc, Parameters.ObraOrc_abc, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodOrc_abc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' CodOrc_abc uses an Int parameter, the same type as the Num_abc key and
                    ' NumGestao_abc.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodOrc_abc, Parameters.CodOrc_abc, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_abc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Data_abc uses a DateTime parameter, so the condition compares against a date
                    ' value rather than text.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Data_abc, Parameters.Data_abc, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Quem_abc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Quem_abc is backed by a VarChar parameter of size 8.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Quem_abc, Parameters.Quem_abc, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_abc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataTermino_abc, Parameters.DataTermino_abc, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_abc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' AtInat_abc is backed by a TinyInt parameter, so its value is limited to the
                    ' Byte range.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_abc, Parameters.AtInat_abc, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Distribuida_abc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Distribuida_abc shares the TinyInt parameter type with AtInat_abc.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Distribuida_abc, Parameters.Distribuida_abc, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescGestao_abc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' DescGestao_abc is the widest text column, with a VarChar parameter of size
                    ' 150.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DescGestao_abc, Parameters.DescGestao_abc, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGestao_abc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' NumGestao_abc uses an Int parameter. Like every other column here, it gets
                    ' the Igual operand.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumGestao_abc, Parameters.NumGestao_abc, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference to the owning clause. Every property above goes through it to find
            ''' the entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first read registers the parameter with the query, and later reads return that
        ''' same parameter. This way, setting its value several times does not add duplicate
        ''' conditions.
        ''' </summary>
        Public ReadOnly Property Num_abc() As Talledex.UAU.DAL.WhereParameter 
            Get
                ' Example: reading Where.Num_abc twice adds one condition and returns the same
                ' object both times. Reading Where.TearOff.Num_abc twice adds two separate
                ' conditions.
                If _Num_abc_W Is Nothing Then
                    ' The registration happens inside the tear-off read. The cache here only keeps
                    ' the returned parameter so that later reads skip that step.
                    _Num_abc_W = TearOff.Num_abc
                End If
                Return _Num_abc_W
            End Get
        End Property

        Public ReadOnly Property EmpresaOrc_abc() As Talledex.UAU.DAL.WhereParameter 
            Get
                ' Same pattern as Num_abc. Nothing in the field means the column has no cached
                ' condition yet.
                If _EmpresaOrc_abc_W Is Nothing Then
                    _EmpresaOrc_abc_W = TearOff.EmpresaOrc_abc
                End If
                Return _EmpresaOrc_abc_W
            End Get
        End Property

        Public ReadOnly Property ObraOrc_abc() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _ObraOrc_abc_W Is Nothing Then
                    _ObraOrc_abc_W = TearOff.ObraOrc_abc
                End If
                Return _ObraOrc_abc_W
            End Get
        End Property

        Public ReadOnly Property CodOrc_abc() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CodOrc_abc_W Is Nothing Then
                    _CodOrc_abc_W = TearOff.CodOrc_abc
                End If
                Return _CodOrc_abc_W
            End Get
        End Property

        Public ReadOnly Property Data_abc() As Talledex.UAU.DAL.WhereParameter 
            Get
                ' Setting this cached parameter's value again later changes the same condition
                ' instead of adding a second date filter.
                If _Data_abc_W Is Nothing Then
                    _Data_abc_W = TearOff.Data_abc
                End If
                Return _Data_abc_W
            End Get
        End Property

        Public ReadOnly Property Quem_abc() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Quem_abc_W Is Nothing Then
                    _Quem_abc_W = TearOff.Quem_abc
                End If
                Return _Quem_abc_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_abc() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataTermino_abc_W Is Nothing Then
                    _DataTermino_abc_W = TearOff.DataTermino_abc
                End If
                Return _DataTermino_abc_W
            End Get
        End Property

        Public ReadOnly Property AtInat_abc() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _AtInat_abc_W Is Nothing Then
                    _AtInat_abc_W = TearOff.AtInat_abc
                End If
                Return _AtInat_abc_W
            End Get
        End Property

        Public ReadOnly Property Distribuida_abc() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Distribuida_abc_W Is Nothing Then
                    _Distribuida_abc_W = TearOff.Distribuida_abc
                End If
                Return _Distribuida_abc_W
            End Get
        End Property

        Public ReadOnly Property DescGestao_abc() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DescGestao_abc_W Is Nothing Then
                    _DescGestao_abc_W = TearOff.DescGestao_abc
                End If
                Return _DescGestao_abc_W
            End Get
        End Property

        Public ReadOnly Property NumGestao_abc() As Talledex.UAU.DAL.WhereParameter 
            Get
                ' After WhereClauseReset this field is Nothing again, so the next read registers a
                ' new NumGestao_abc condition with the emptied query.
                If _NumGestao_abc_W Is Nothing Then
                    _NumGestao_abc_W = TearOff.NumGestao_abc
                End If
                Return _NumGestao_abc_W
            End Get
        End Property

        ''' <summary>
        ''' The cached parameters and the query's WHERE list must be cleared together. A cached
        ''' parameter left in place after the flush would no longer be part of the query, so
        ''' setting it would filter nothing.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Only this clause's own cache fields are reset. The tear-off is kept, because it
            ' holds no parameters.
            _Num_abc_W = Nothing
            _EmpresaOrc_abc_W = Nothing
            _ObraOrc_abc_W = Nothing
            _CodOrc_abc_W = Nothing
            _Data_abc_W = Nothing
            _Quem_abc_W = Nothing
            _DataTermino_abc_W = Nothing
            _AtInat_abc_W = Nothing
            _Distribuida_abc_W = Nothing
            _DescGestao_abc_W = Nothing
            _NumGestao_abc_W = Nothing
            ' This is the single step that touches the query. The assignments above only make the
            ' next property reads register new parameters.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Each field starts as Nothing, meaning no condition for that column since the clause was
        ''' created or last reset.
        ''' </summary>
        Private _Num_abc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _EmpresaOrc_abc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ObraOrc_abc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodOrc_abc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Data_abc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Quem_abc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataTermino_abc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _AtInat_abc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Distribuida_abc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DescGestao_abc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumGestao_abc_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query and QuerySource all conditions from this clause use.
        ''' </summary>
        Private _entity as Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' Built on first use of TearOff and then kept for the life of the clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first use and kept, so all filters added through it go to this entity's
    ''' query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The same WhereClause is returned on every later read. WhereClauseReset clears it in
            ' place rather than replacing it.
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' One WhereClause per entity instance, shared by every caller that reads Where.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. It uses the same split between cached
    ''' properties, which register once, and a tear-off, which registers on every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' The entity given here owns the Query that every aggregate from this clause is added to.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' Each read of a tear-off property registers another aggregate parameter with the
        ''' query. The cached properties register each column once.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Built once per clause. All cached aggregate properties go through this one
                ' instance.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the aggregate for this column, and later reads return that
        ''' same parameter.
        ''' </summary>
        Public ReadOnly Property Num_abc() As Talledex.UAU.DAL.AggregateParameter 
            Get
                ' Example: reading Aggregate.Num_abc twice adds one aggregate parameter. Reading
                ' Aggregate.TearOff.Num_abc twice adds two.
                If _Num_abc_W Is Nothing Then
                    _Num_abc_W = TearOff.Num_abc
                End If
                Return _Num_abc_W
            End Get
        End Property

        Public ReadOnly Property EmpresaOrc_abc() As Talledex.UAU.DAL.AggregateParameter 
            Get
                ' Same caching pattern as Num_abc, applied to EmpresaOrc_abc.
                If _EmpresaOrc_abc_W Is Nothing Then
                    _EmpresaOrc_abc_W = TearOff.EmpresaOrc_abc
                End If
                Return _EmpresaOrc_abc_W
            End Get
        End Property

        Public ReadOnly Property ObraOrc_abc() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _ObraOrc_abc_W Is Nothing Then
                    _ObraOrc_abc_W = TearOff.ObraOrc_abc
                End If
                Return _ObraOrc_abc_W
            End Get
        End Property

        Public ReadOnly Property CodOrc_abc() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CodOrc_abc_W Is Nothing Then
                    _CodOrc_abc_W = TearOff.CodOrc_abc
                End If
                Return _CodOrc_abc_W
            End Get
        End Property

        Public ReadOnly Property Data_abc() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Data_abc_W Is Nothing Then
                    _Data_abc_W = TearOff.Data_abc
                End If
                Return _Data_abc_W
            End Get
        End Property

        Public ReadOnly Property Quem_abc() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Quem_abc_W Is Nothing Then
                    _Quem_abc_W = TearOff.Quem_abc
                End If
                Return _Quem_abc_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_abc() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DataTermino_abc_W Is Nothing Then
                    _DataTermino_abc_W = TearOff.DataTermino_abc
                End If
                Return _DataTermino_abc_W
            End Get
        End Property

        Public ReadOnly Property AtInat_abc() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _AtInat_abc_W Is Nothing Then
                    _AtInat_abc_W = TearOff.AtInat_abc
                End If
                Return _AtInat_abc_W
            End Get
        End Property

        Public ReadOnly Property Distribuida_abc() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Distribuida_abc_W Is Nothing Then
                    _Distribuida_abc_W = TearOff.Distribuida_abc
                End If
                Return _Distribuida_abc_W
            End Get
        End Property

        Public ReadOnly Property DescGestao_abc() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DescGestao_abc_W Is Nothing Then
                    _DescGestao_abc_W = TearOff.DescGestao_abc
                End If
                Return _DescGestao_abc_W
            End Get
        End Property

        Public ReadOnly Property NumGestao_abc() As Talledex.UAU.DAL.AggregateParameter 
            Get
                ' After AggregateClauseReset the field is Nothing, so this read registers a new
                ' aggregate with the emptied list.
                If _NumGestao_abc_W Is Nothing Then
                    _NumGestao_abc_W = TearOff.NumGestao_abc
                End If
                Return _NumGestao_abc_W
            End Get
        End Property

        ''' <summary>
        ''' The cached parameters and the query's aggregate list must be cleared together, so
        ''' that the next property read registers a new aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' These assignments reset only this clause's cache. Without the flush below, the query
        ' would keep its old aggregates, and the next read would add a second one for the same
        ' column.
        _Num_abc_W = Nothing
        _EmpresaOrc_abc_W = Nothing
        _ObraOrc_abc_W = Nothing
        _CodOrc_abc_W = Nothing
        _Data_abc_W = Nothing
        _Quem_abc_W = Nothing
        _DataTermino_abc_W = Nothing
        _AtInat_abc_W = Nothing
        _Distribuida_abc_W = Nothing
        _DescGestao_abc_W = Nothing
        _NumGestao_abc_W = Nothing
            ' Clears the query's aggregate list through the same entity the tear-off writes into.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Nothing in a field means that column has no cached aggregate since creation or the last
        ''' reset.
        ''' </summary>
        Private _Num_abc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _EmpresaOrc_abc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ObraOrc_abc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CodOrc_abc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Data_abc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Quem_abc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataTermino_abc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _AtInat_abc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Distribuida_abc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DescGestao_abc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumGestao_abc_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the aggregates.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' Built on first use of TearOff and then kept.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Reaches the entity through the clause's private _entity field, just as the where
        ''' tear-off does.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The clause reference is set once, so every aggregate built here goes to the same
            ''' query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Each read creates an aggregate parameter for the column and adds it to the
            ''' entity's query.
            ''' </summary>
            Public ReadOnly Property Num_abc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Unlike the where tear-off, no operand or query source is passed. The
                    ' aggregate only pairs the column name with a freshly built parameter.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_abc, Parameters.Num_abc)
                    ' AddAggregateParameter takes only the parameter, with no QuerySource argument
                    ' as AddWhereParemeter has.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get                
            End Property

            Public ReadOnly Property EmpresaOrc_abc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Same construction as Num_abc, using the SmallInt EmpresaOrc_abc parameter.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EmpresaOrc_abc, Parameters.EmpresaOrc_abc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get                
            End Property

            Public ReadOnly Property ObraOrc_abc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ObraOrc_abc, Parameters.ObraOrc_abc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get                
            End Property

            Public ReadOnly Property CodOrc_abc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodOrc_abc, Parameters.CodOrc_abc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get                
            End Property

            Public ReadOnly Property Data_abc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Data_abc, Parameters.Data_abc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get                
            End Property

            Public ReadOnly Property Quem_abc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Quem_abc, Parameters.Quem_abc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get                
            End Property

            Public ReadOnly Property DataTermino_abc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataTermino_abc, Parameters.DataTermino_abc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get                
            End Property

            Public ReadOnly Property AtInat_abc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_abc, Parameters.AtInat_abc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get                
            End Property

            Public ReadOnly Property Distribuida_abc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Same construction, using the TinyInt Distribuida_abc parameter.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Distribuida_abc, Parameters.Distribuida_abc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get                
            End Property

            Public ReadOnly Property DescGestao_abc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DescGestao_abc, Parameters.DescGestao_abc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get                
            End Property

            Public ReadOnly Property NumGestao_abc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumGestao_abc, Parameters.NumGestao_abc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get                
            End Property


            ''' <summary>
            ''' Back reference to the owning AggregateClause.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Created on first use and kept, so all aggregates added through it go to this entity's
    ''' query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Built on first read. Later reads return the same instance, and AggregateClauseReset
            ' does not replace it.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    ''' <summary>
    ''' One AggregateClause per entity instance.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

#End Region	

    ''' <summary>
    ''' QuerySource is used as the table name in the SELECT, INSERT and DELETE text. Renaming it
    ''' changes the target table of all of them.
    ''' </summary>
    Public Sub New()
        ' Where conditions added later also carry this value, because the where tear-off passes
        ' QuerySource with each parameter.
        Me.QuerySource = "CurvaABC"
    End Sub

    ''' <summary>
    ''' Only delegates to the base. The Info overload further down also calls MyBase.AddNew, so both
    ''' paths start a new row the same way.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Builds a parameterised INSERT followed by a SELECT that returns the new identity value. The
    ''' parameter collection from CreateParameters drives both the column list and the "?" markers.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command 

        ' A new command is made on each call, so parameters bound by an earlier insert are never
        ' reused.
        Dim cmd As UAUADODB.Command = New CommandClass
        Dim Campos As New System.Text.StringBuilder
        Dim Valores As New System.Text.StringBuilder
        ' adCmdText makes ADO send CommandText as SQL text, which is what lets the positional "?"
        ' markers work.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Must run before the loop below, which takes its column names from cmd.Parameters.
        Me.CreateParameters(cmd)
        Dim param As UAUADODB.Parameter

        ' Num_abc is left out of the column list because it is the identity field, and the
        ' database supplies its value. Every other parameter name, minus "@", becomes a
        ' bracketed column with one "?" marker. With the ten non-key parameters this gives
        ' "[EmpresaOrc_abc],...,[NumGestao_abc]" and ten "?," entries.
        For Each param In cmd.Parameters
            ' The key is recognised by name, not by object, because every read of
            ' Parameters.Num_abc builds a new parameter.
            If param.Name <> Parameters.Num_abc.Name Then
                Campos.Append("[")
                ' Example: "@ObraOrc_abc" becomes "[ObraOrc_abc]," in the column list.
                Campos.Append(param.Name.Replace("@", ""))
                Campos.Append("],")
                ' One marker per column keeps the VALUES list the same length as the column list.
                Valores.Append("?,")
            End If
        Next

        Dim p As New ParameterClass

        ' Num_abc must stay the last parameter appended in CreateParameters. ADO binds the "?"
        ' markers by position, so the trailing "?" in the SELECT only receives
        ' SCOPE_IDENTITY() if the output parameter follows all the column values.
        cmd.Parameters.Item(Parameters.Num_abc.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list. Both lists are
        ' never empty here, because CreateParameters always adds ten non-key parameters.
        ' QuerySource supplies the table name.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
        New Object() {QuerySource, Campos.ToString(0, Campos.Length - 1), Valores.ToString(0, Valores.Length - 1), "?"})


        ' For the default table, the text reads INSERT INTO [CurvaABC]
        ' ([EmpresaOrc_abc],...,[NumGestao_abc]) VALUES (?,...,?) followed by SELECT ? =
        ' SCOPE_IDENTITY(). That gives eleven markers for the eleven appended parameters.
        Return cmd

    End Function

    ''' <summary>
    ''' Column order and names in the UPDATE text come from the parameter collection built by
    ''' CreateParameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 

        ' A new command per call, built the same way as the insert command.
        Dim cmd As UAUADODB.Command = New CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The update receives all eleven parameters, including the Num_abc key, in the order
        ' CreateParameters appends them.
        CreateParameters(cmd)
        ' GetSQLUpdate receives the filled collection, so it has to be called after
        ' CreateParameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' The delete takes only the Num_abc parameter. Text built from that parameter by
    ''' CriaDeclaracaoParametros is placed ahead of the DELETE statement.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command 

        Dim sb As New System.Text.StringBuilder
        ' A new command per call, so the key parameter below is the only one it holds.
        Dim cmd As UAUADODB.Command = New CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the key is appended. The delete carries no column values.
        cmd.Parameters.Append(Parameters.Num_abc)
        ' CriaDeclaracaoParametros reads the command's parameters, so it must come after the
        ' Append. Its text begins CommandText, and the DELETE is added after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The table name is bracketed, and the predicate comes from the base's GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' The append order here sets the "?" order for the insert command and the parameter order
    ''' handed to GetSQLUpdate. Reordering these lines changes which value lands in which
    ''' column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 

        ' Appended first, so EmpresaOrc_abc is bound to the first "?" of the insert's VALUES list.
        cmd.Parameters.Append(Parameters.EmpresaOrc_abc)
        cmd.Parameters.Append(Parameters.ObraOrc_abc)
        cmd.Parameters.Append(Parameters.CodOrc_abc)
        cmd.Parameters.Append(Parameters.Data_abc)
        cmd.Parameters.Append(Parameters.Quem_abc)
        ' Sixth in the list, so DataTermino_abc takes the sixth insert marker.
        cmd.Parameters.Append(Parameters.DataTermino_abc)
        cmd.Parameters.Append(Parameters.AtInat_abc)
        cmd.Parameters.Append(Parameters.Distribuida_abc)
        cmd.Parameters.Append(Parameters.DescGestao_abc)
        cmd.Parameters.Append(Parameters.NumGestao_abc)
        ' Last in the list, so the insert's trailing SELECT marker receives this parameter, which
        ' the insert turns into an output.
        cmd.Parameters.Append(Parameters.Num_abc)

    End Sub

    ''' <summary>
    ''' Num_abc is both the primary key and the identity field. This is why the insert leaves it
    ''' out of the column list and reads it back through SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A one-element array, so the key has a single column. The name must match
        ' ColumnNames.Num_abc.
        Return New String() { "Num_abc" }
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' The same column as the primary key.
        Return "Num_abc"
    End Function

    ''' <summary>
    ''' Index is zero-based, counting MoveNext calls from the first row. With RowCount 5 and
    ''' Index 2, the cursor ends on the third row. Zero or a negative Index stays on the first
    ''' row. Index 5 or more moves RowCount - 1 times, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With RowCount 0 and Index 0, this branch is taken. The loop from 0 to -2 runs no times,
        ' leaving only the Rewind.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' The upper bound is RowCount - 2 because For bounds are inclusive. For RowCount 5
            ' this runs i = 0 to 3.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative indexes are handled the same as zero, with no error.
            MyBase.Rewind()
        Else
            ' Rewinding first makes the count of moves start from the first row, whatever row was
            ' current before the call.
            MyBase.Rewind()
            ' The inclusive bound Index - 1 gives exactly Index moves. Example: Index 1 moves
            ' once, to the second row.
            For i = 0 To Index - 1
                MyBase.MoveNext()	
            Next
        End If
    End Sub
    
#Region "JoinedTables"
        ''' <summary>
        ''' Wraps the base join list so that a lookup by alias returns a JoinClause with typed
        ''' column conditions instead of the raw join parameter.
        ''' </summary>
        <ComVisible(False)>
        Public Class JoinsProxy
Inherits ListJoinsParameter

            ''' <summary>
            ''' A fresh JoinClause wrapper is made on every lookup, so its cached conditions are
            ''' not shared between lookups. Duplicates are still avoided because the tear-off
            ''' checks JoinConditions before adding. An alias that is not registered returns
            ''' Nothing.
            ''' </summary>
            Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
                Get
                    ' Checking Contains first makes a missing alias return Nothing instead of
                    ' reaching MyBase.Item.
                    If MyBase.Contains(JoinedAlias) Then
                        ' The wrapper shares the list's JoinParameter, so conditions added through
                        ' it land in that parameter's JoinConditions.
                        Return New JoinClause(MyBase.Item(JoinedAlias))
                    Else
                        Return Nothing
                    End If
                End Get
            End Property
        End Class

        ''' <summary>
        ''' The proxy is created and handed to Query.SetJoins only once, so joins added through
        ''' it stay tied to the same query.
        ''' </summary>
        Public ReadOnly Property Joins() As JoinsProxy
            Get
                ' Only the first read creates the proxy and hands it to SetJoins. Later reads
                ' return the same object.
                If _joins Is Nothing Then
                    _joins = new JoinsProxy()
                    MyBase.Query.SetJoins(_joins)
                End If

                Return _joins
            End Get
        End Property
        ''' <summary>
        ''' One proxy per entity instance, kept after the first read of Joins.
        ''' </summary>
        Private _joins As JoinsProxy = Nothing

        ''' <summary>
        ''' Wraps one JoinParameter. Its cached column properties, its tear-off and AddJoinCondition
        ''' all write conditions into that parameter's JoinConditions, keyed by column name.
        ''' </summary>
        <ComVisible(False)>
        Public Class JoinClause

            ''' <summary>
            ''' The join parameter is held by reference and never replaced, so all condition and
            ''' result-column calls go to it.
            ''' </summary>
            Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
                Me._joinparameter = JParameter
            End Sub

            ''' <summary>
            ''' Created on first use and bound to this clause's join parameter.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffJoinParameter
                Get
                    ' The tear-off is bound to the join parameter, not to this wrapper. Two
                    ' wrappers over the same alias therefore write into the same condition list.
                    If _tearOff Is Nothing Then
                        _tearOff = new TearOffJoinParameter(_joinparameter)
                    End If
                    Return _tearOff
                End Get
            End Property


            ''' <summary>
            ''' The result column is taken from the joined table of this clause.
            ''' </summary>
            Public Sub AddResultColumn(ColumnName as String)
                ' Adds a column of the joined table to the result through the join parameter.
                _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub

            Public Sub ClearResultColumn()
                ' Clears the result columns held by the join parameter, which include those added
                ' through AddResultColumn.
                _joinparameter.ClearResultColumnFromJoinedTable()
            End Sub
            ''' <summary>
            ''' Clearing both the list and the cache stops the cached properties from returning
            ''' conditions that are no longer in the list. Being Protected, this method is reachable
            ''' only from a class derived from JoinClause.
            ''' </summary>
            Protected Sub ClearJoinConditions()
                _joinparameter.JoinConditions.Clear()
                _Num_abc_J = Nothing
                _EmpresaOrc_abc_J = Nothing
                _ObraOrc_abc_J = Nothing
                _CodOrc_abc_J = Nothing
                _Data_abc_J = Nothing
                _Quem_abc_J = Nothing
                _DataTermino_abc_J = Nothing
                _AtInat_abc_J = Nothing
                _Distribuida_abc_J = Nothing
                _DescGestao_abc_J = Nothing
                _NumGestao_abc_J = Nothing
            End Sub
            ''' <summary>
            ''' With FromJoinClause given, the column is qualified as "[alias].[column]", using
            ''' the other clause's alias. Otherwise the bare column name is used. That name is
            ''' also the key that stops a second condition for the same column from being added;
            ''' an existing condition is returned unchanged.
            ''' </summary>
            Public Function AddJoinCondition(FromJoinClause as _CurvaABC.JoinClause, ColumnParameter as UAUADODB.Parameter, Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Igual) as Talledex.UAU.DAL.JoinCondition
                ' The computed name is used both as the condition's column and as its key in
                ' JoinConditions.
                Dim ColumnName as String
                ' Example: with no FromJoinClause, "@Num_abc" gives "Num_abc". With a
                ' FromJoinClause whose alias is T1, it gives "[T1].[Num_abc]".
                If FromJoinClause Is Nothing Then
                    ColumnName = ColumnParameter.Name.Replace("@", "")
                Else
                    ColumnName = "[" +  FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
                End If

                ' A bare name and a qualified name are different keys. Because the bare name
                ' equals ColumnNames.Num_abc, AddJoinCondition(Nothing, Parameters.Num_abc)
                ' returns a condition the tear-off already created.
                If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                    ' When the key exists, the Operand argument is ignored and the existing
                    ' condition keeps its own operand.
                    return _joinparameter.JoinConditions(ColumnName)
                Else
                    ' The caller's parameter object goes into the condition as given, along with
                    ' the chosen operand.
                    Dim join As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                    _joinparameter.AddJoinCondition(join)
                    return join                    
                End If
            End Function
            Public ReadOnly Property Num_abc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Example: reading Num_abc twice on the same wrapper returns one condition. A
                    ' fresh wrapper from the proxy still finds it through the tear-off's key
                    ' check.
                    If _Num_abc_J Is Nothing Then 
                        _Num_abc_J = TearOff.Num_abc
                    End If
                    Return _Num_abc_J
                End Get
            End Property
            Public ReadOnly Property EmpresaOrc_abc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Same pattern as Num_abc, for EmpresaOrc_abc.
                    If _EmpresaOrc_abc_J Is Nothing Then 
                        _EmpresaOrc_abc_J = TearOff.EmpresaOrc_abc
                    End If
                    Return _EmpresaOrc_abc_J
                End Get
            End Property
            Public ReadOnly Property ObraOrc_abc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _ObraOrc_abc_J Is Nothing Then 
                        _ObraOrc_abc_J = TearOff.ObraOrc_abc
                    End If
                    Return _ObraOrc_abc_J
                End Get
            End Property
            Public ReadOnly Property CodOrc_abc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _CodOrc_abc_J Is Nothing Then 
                        _CodOrc_abc_J = TearOff.CodOrc_abc
                    End If
                    Return _CodOrc_abc_J
                End Get
            End Property
            Public ReadOnly Property Data_abc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _Data_abc_J Is Nothing Then 
                        _Data_abc_J = TearOff.Data_abc
                    End If
                    Return _Data_abc_J
                End Get
            End Property
            Public ReadOnly Property Quem_abc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _Quem_abc_J Is Nothing Then 
                        _Quem_abc_J = TearOff.Quem_abc
                    End If
                    Return _Quem_abc_J
                End Get
            End Property
            Public ReadOnly Property DataTermino_abc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _DataTermino_abc_J Is Nothing Then 
                        _DataTermino_abc_J = TearOff.DataTermino_abc
                    End If
                    Return _DataTermino_abc_J
                End Get
            End Property
            Public ReadOnly Property AtInat_abc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _AtInat_abc_J Is Nothing Then 
                        _AtInat_abc_J = TearOff.AtInat_abc
                    End If
                    Return _AtInat_abc_J
                End Get
            End Property
            Public ReadOnly Property Distribuida_abc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _Distribuida_abc_J Is Nothing Then 
                        _Distribuida_abc_J = TearOff.Distribuida_abc
                    End If
                    Return _Distribuida_abc_J
                End Get
            End Property
            Public ReadOnly Property DescGestao_abc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _DescGestao_abc_J Is Nothing Then 
                        _DescGestao_abc_J = TearOff.DescGestao_abc
                    End If
                    Return _DescGestao_abc_J
                End Get
            End Property
            Public ReadOnly Property NumGestao_abc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Same pattern, caching the NumGestao_abc condition on this wrapper only.
                    If _NumGestao_abc_J Is Nothing Then 
                        _NumGestao_abc_J = TearOff.NumGestao_abc
                    End If
                    Return _NumGestao_abc_J
                End Get
            End Property
            ''' <summary>
            ''' Per-wrapper caches. They start as Nothing and are reset by ClearJoinConditions.
            ''' </summary>
            Private _Num_abc_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _EmpresaOrc_abc_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _ObraOrc_abc_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _CodOrc_abc_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _Data_abc_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _Quem_abc_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _DataTermino_abc_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _AtInat_abc_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _Distribuida_abc_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _DescGestao_abc_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _NumGestao_abc_J As Talledex.UAU.DAL.JoinCondition = Nothing
            ''' <summary>
            ''' The JoinParameter found in the proxy list. Every condition written through this
            ''' clause ends up there.
            ''' </summary>
            Private _joinparameter As Talledex.UAU.DAL.JoinParameter 
            ''' <summary>
            ''' Built on first use of TearOff and then kept for this wrapper.
            ''' </summary>
            Private _tearOff As TearOffJoinParameter

                ''' <summary>
                ''' Unlike the other tear-offs, this one holds the JoinParameter directly instead of
                ''' its owning clause.
                ''' </summary>
                <ComVisible(False)>
                Public class TearOffJoinParameter

                    ''' <summary>
                    ''' The constructor argument is the join parameter itself, despite the name
                    ''' clause.
                    ''' </summary>
                    Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                        Me._clause = clause
                    End Sub

              ''' <summary>
              ''' An existing condition for this column is reused. A new one is built with
              ''' the table name "CurvaABC", while AddJoinCondition passes Nothing in that
              ''' position.
              ''' </summary>
              Public ReadOnly Property Num_abc() As Talledex.UAU.DAL.JoinCondition
                            Get
                                ' The key is the bare column name, matching what AddJoinCondition
                                ' builds when no FromJoinClause is given.
                                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_abc) Then
                                  Return Me._clause.JoinConditions(ColumnNames.Num_abc)
                                End If
                                ' The operand is always Igual here. AddJoinCondition is the path
                                ' for choosing another operand.
                                Dim j As New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_abc, Parameters.Num_abc, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CurvaABC")
                                ' The condition is stored under its column name, so the next read
                                ' for this column takes the early return.
                                Me._clause.AddJoinCondition(j)
                                Return j
                            End Get                
                    End Property
              Public ReadOnly Property EmpresaOrc_abc() As Talledex.UAU.DAL.JoinCondition
                            Get
                                If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaOrc_abc) Then
                                  Return Me._clause.JoinConditions(ColumnNames.EmpresaOrc_abc)
                                End If
                                ' Same construction, using the SmallInt EmpresaOrc_abc parameter.
                                Dim j As New Talledex.UAU.DAL.JoinCondition(ColumnNames.EmpresaOrc_abc, Parameters.EmpresaOrc_abc, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CurvaABC")
                                Me._clause.AddJoinCondition(j)
                                Return j
                            End Get                
                    End Property
              Public ReadOnly Property ObraOrc_abc() As Talledex.UAU.DAL.JoinCondition
                            Get
                                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraOrc_abc) Then
                                  Return Me._clause.JoinConditions(ColumnNames.ObraOrc_abc)
                                End If
                                Dim j As New Talledex.UAU.DAL.JoinCondition(ColumnNames.ObraOrc_abc, Parameters.ObraOrc_abc, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CurvaABC")
                                Me._clause.AddJoinCondition(j)
                                Return j
                            End Get                
                    End Property
              Public ReadOnly Property CodOrc_abc() As Talledex.UAU.DAL.JoinCondition
                            Get
                                If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodOrc_abc) Then
                                  Return Me._clause.JoinConditions(ColumnNames.CodOrc_abc)
                                End If
                                Dim j As New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodOrc_abc, Parameters.CodOrc_abc, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CurvaABC")
                                Me._clause.AddJoinCondition(j)
                                Return j
                            End Get                
                    End Property
              Public ReadOnly Property Data_abc() As Talledex.UAU.DAL.JoinCondition
                            Get
                                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_abc) Then
                                  Return Me._clause.JoinConditions(ColumnNames.Data_abc)
                                End If
                                Dim j As New Talledex.UAU.DAL.JoinCondition(ColumnNames.Data_abc, Parameters.Data_abc, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CurvaABC")
                                Me._clause.AddJoinCondition(j)
                                Return j
                            End Get                
                    End Property
              Public ReadOnly Property Quem_abc() As Talledex.UAU.DAL.JoinCondition
                            Get
                                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Quem_abc) Then
                                  Return Me._clause.JoinConditions(ColumnNames.Quem_abc)
                                End If
                                Dim j As New Talledex.UAU.DAL.JoinCondition(ColumnNames.Quem_abc, Parameters.Quem_abc, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CurvaABC")
                                Me._clause.AddJoinCondition(j)
                                Return j
                            End Get                
                    End Property
              Public ReadOnly Property DataTermino_abc() As Talledex.UAU.DAL.JoinCondition
                            Get
                                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_abc) Then
                                  Return Me._clause.JoinConditions(ColumnNames.DataTermino_abc)
                                End If
                                ' Same construction, using the DateTime DataTermino_abc parameter.
                                Dim j As New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataTermino_abc, Parameters.DataTermino_abc, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CurvaABC")
                                Me._clause.AddJoinCondition(j)
                                Return j
                            End Get                
                    End Property
              Public ReadOnly Property AtInat_abc() As Talledex.UAU.DAL.JoinCondition
                            Get
                                If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_abc) Then
                                  Return Me._clause.JoinConditions(ColumnNames.AtInat_abc)
                                End If
                                Dim j As New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_abc, Parameters.AtInat_abc, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CurvaABC")
                                Me._clause.AddJoinCondition(j)
                                Return j
                            End Get                
                    End Property
              Public ReadOnly Property Distribuida_abc() As Talledex.UAU.DAL.JoinCondition
                            Get
                                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Distribuida_abc) Then
                                  Return Me._clause.JoinConditions(ColumnNames.Distribuida_abc)
                                End If
                                Dim j As New Talledex.UAU.DAL.JoinCondition(ColumnNames.Distribuida_abc, Parameters.Distribuida_abc, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CurvaABC")
                                Me._clause.AddJoinCondition(j)
                                Return j
                            End Get                
                    End Property
              Public ReadOnly Property DescGestao_abc() As Talledex.UAU.DAL.JoinCondition
                            Get
                                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescGestao_abc) Then
                                  Return Me._clause.JoinConditions(ColumnNames.DescGestao_abc)
                                End If
                                Dim j As New Talledex.UAU.DAL.JoinCondition(ColumnNames.DescGestao_abc, Parameters.DescGestao_abc, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CurvaABC")
                                Me._clause.AddJoinCondition(j)
                                Return j
                            End Get                
                    End Property
              Public ReadOnly Property NumGestao_abc() As Talledex.UAU.DAL.JoinCondition
                            Get
                                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumGestao_abc) Then
                                  Return Me._clause.JoinConditions(ColumnNames.NumGestao_abc)
                                End If
                                Dim j As New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumGestao_abc, Parameters.NumGestao_abc, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CurvaABC")
                                Me._clause.AddJoinCondition(j)
                                Return j
                            End Get                
                    End Property

                ''' <summary>
                ''' The join parameter whose JoinConditions every property above reads and writes.
                ''' </summary>
                Private _clause as Talledex.UAU.DAL.JoinParameter
                End Class
        End Class
#End Region

#Region "CurvaABC Parameters"
    ''' <summary>
    ''' Each property read calls the factory again, so every command gets parameters from its
    ''' own call. Names are "@" plus the column name; the insert and join code strip the "@" to
    ''' get the column name back. The sizes 5, 8 and 150 are VarChar lengths, and 0 is passed
    ''' for fixed-size types.
    ''' </summary>
    <ComVisibleAttribute(false)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_abc As UAUADODB.Parameter
            Get
                ' Int columns pass size 0. So do the other fixed-size types used here: SmallInt,
                ' DateTime and TinyInt.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_abc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaOrc_abc As UAUADODB.Parameter
            Get
                ' SmallInt maps to Short, matching the EmpresaOrc_abc property type.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaOrc_abc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraOrc_abc As UAUADODB.Parameter
            Get
                ' The parameter name is "@" followed by the same text as ColumnNames.ObraOrc_abc,
                ' which the insert relies on when it strips the "@".
                Return UAUADODBUtil.CriaADODBAParameter("@ObraOrc_abc", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CodOrc_abc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodOrc_abc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Data_abc As UAUADODB.Parameter
            Get
                ' Data_abc and DataTermino_abc are the two DateTime parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_abc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Quem_abc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Quem_abc", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataTermino_abc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_abc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AtInat_abc As UAUADODB.Parameter
            Get
                ' TinyInt maps to Byte, so only values from 0 to 255 fit.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_abc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Distribuida_abc As UAUADODB.Parameter
            Get
                ' Distribuida_abc shares the TinyInt type, and so the Byte range, with AtInat_abc.
                Return UAUADODBUtil.CriaADODBAParameter("@Distribuida_abc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DescGestao_abc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescGestao_abc", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property NumGestao_abc As UAUADODB.Parameter
            Get
                ' NumGestao_abc is the last non-key parameter in the insert order, just before
                ' Num_abc.
                Return UAUADODBUtil.CriaADODBAParameter("@NumGestao_abc", SqlDbType.Int, 0)
            End Get
        End Property
    End Class
#End Region	

#Region "Where Clause"
    
#End Region	

#Region "Aggregate Clause"

#End Region	

#Region "CurvaABCColumnNames COM Fix"
        
        ''' <summary>
        ''' ColumnNames is not visible to COM, so this class exposes the same names as instance
        ''' properties for COM callers.
        ''' </summary>
        <ComClass()> _
        Public Class CurvaABCColumnNames
      ''' <summary>
      ''' Each property returns the matching ColumnNames constant, so the COM-facing names cannot
      ''' drift from the constants.
      ''' </summary>
      Public ReadOnly Property Num_abc() As String
                Get
                    Return ColumnNames.Num_abc
                End Get
                
      End Property
      Public ReadOnly Property EmpresaOrc_abc() As String
                Get
                    Return ColumnNames.EmpresaOrc_abc
                End Get
                
      End Property
      Public ReadOnly Property ObraOrc_abc() As String
                Get
                    Return ColumnNames.ObraOrc_abc
                End Get
                
      End Property
      Public ReadOnly Property CodOrc_abc() As String
                Get
                    Return ColumnNames.CodOrc_abc
                End Get
                
      End Property
      Public ReadOnly Property Data_abc() As String
                Get
                    Return ColumnNames.Data_abc
                End Get
                
      End Property
      Public ReadOnly Property Quem_abc() As String
                Get
                    Return ColumnNames.Quem_abc
                End Get
                
      End Property
      Public ReadOnly Property DataTermino_abc() As String
                Get
                    Return ColumnNames.DataTermino_abc
                End Get
                
      End Property
      Public ReadOnly Property AtInat_abc() As String
                Get
                    Return ColumnNames.AtInat_abc
                End Get
                
      End Property
      Public ReadOnly Property Distribuida_abc() As String
                Get
                    Return ColumnNames.Distribuida_abc
                End Get
                
      End Property
      Public ReadOnly Property DescGestao_abc() As String
                Get
                    Return ColumnNames.DescGestao_abc
                End Get
                
      End Property
      Public ReadOnly Property NumGestao_abc() As String
                Get
                    ' Same pass-through as the other properties, returning the NumGestao_abc
                    ' constant.
                    Return ColumnNames.NumGestao_abc
                End Get
                
      End Property
        End Class
#End Region

#Region "CurvaABCColumnNames"
''' <summary>
''' These names must match the table's column names and the parameter names without "@". The
''' insert builds its column list from the parameter names, not from these constants.
''' </summary>
<ComVisibleAttribute(false)>
Public Class ColumnNames
        
        ''' <summary>
        ''' The key name also appears as a literal in GetPrimaryKeyFields and GetIdentityField.
        ''' Changing this constant alone leaves those two unchanged.
        ''' </summary>
        Public Const Num_abc As String = "Num_abc"
        Public Const EmpresaOrc_abc As String = "EmpresaOrc_abc"
        Public Const ObraOrc_abc As String = "ObraOrc_abc"
        Public Const CodOrc_abc As String = "CodOrc_abc"
        Public Const Data_abc As String = "Data_abc"
        Public Const Quem_abc As String = "Quem_abc"
        Public Const DataTermino_abc As String = "DataTermino_abc"
        Public Const AtInat_abc As String = "AtInat_abc"
        Public Const Distribuida_abc As String = "Distribuida_abc"
        Public Const DescGestao_abc As String = "DescGestao_abc"
        Public Const NumGestao_abc As String = "NumGestao_abc"

End Class
#End Region

#Region "Property Fields"

    ''' <summary>
    ''' Holds one ADODB field reference per column. Each typed property passes it to GetField
    ''' along with the column name.
    ''' </summary>
    Private class MyFields
        ''' <summary>
        ''' Every field starts as Nothing. The typed properties pass the field with its column name
        ''' to GetField on each access.
        ''' </summary>
        Private _Num_abc As UAUADODB.Field
        Private _EmpresaOrc_abc As UAUADODB.Field
        Private _ObraOrc_abc As UAUADODB.Field
        Private _CodOrc_abc As UAUADODB.Field
        Private _Data_abc As UAUADODB.Field
        Private _Quem_abc As UAUADODB.Field
        Private _DataTermino_abc As UAUADODB.Field
        Private _AtInat_abc As UAUADODB.Field
        Private _Distribuida_abc As UAUADODB.Field
        Private _DescGestao_abc As UAUADODB.Field
        Private _NumGestao_abc As UAUADODB.Field
        Public Property Num_abc() As UAUADODB.Field
            Get
                Return Me._Num_abc
            End Get
            Set(byval value as UAUADODB.Field)
                Me._Num_abc = value        
            End Set
        End Property
        Public Property EmpresaOrc_abc() As UAUADODB.Field
            Get
                Return Me._EmpresaOrc_abc
            End Get
            Set(byval value as UAUADODB.Field)
                Me._EmpresaOrc_abc = value        
            End Set
        End Property
        Public Property ObraOrc_abc() As UAUADODB.Field
            Get
                Return Me._ObraOrc_abc
            End Get
            Set(byval value as UAUADODB.Field)
                Me._ObraOrc_abc = value        
            End Set
        End Property
        Public Property CodOrc_abc() As UAUADODB.Field
            Get
                Return Me._CodOrc_abc
            End Get
            Set(byval value as UAUADODB.Field)
                Me._CodOrc_abc = value        
            End Set
        End Property
        Public Property Data_abc() As UAUADODB.Field
            Get
                Return Me._Data_abc
            End Get
            Set(byval value as UAUADODB.Field)
                Me._Data_abc = value        
            End Set
        End Property
        Public Property Quem_abc() As UAUADODB.Field
            Get
                Return Me._Quem_abc
            End Get
            Set(byval value as UAUADODB.Field)
                Me._Quem_abc = value        
            End Set
        End Property
        Public Property DataTermino_abc() As UAUADODB.Field
            Get
                Return Me._DataTermino_abc
            End Get
            Set(byval value as UAUADODB.Field)
                Me._DataTermino_abc = value        
            End Set
        End Property
        Public Property AtInat_abc() As UAUADODB.Field
            Get
                Return Me._AtInat_abc
            End Get
            Set(byval value as UAUADODB.Field)
                Me._AtInat_abc = value        
            End Set
        End Property
        Public Property Distribuida_abc() As UAUADODB.Field
            Get
                Return Me._Distribuida_abc
            End Get
            Set(byval value as UAUADODB.Field)
                Me._Distribuida_abc = value        
            End Set
        End Property
        Public Property DescGestao_abc() As UAUADODB.Field
            Get
                Return Me._DescGestao_abc
            End Get
            Set(byval value as UAUADODB.Field)
                Me._DescGestao_abc = value        
            End Set
        End Property
        Public Property NumGestao_abc() As UAUADODB.Field
            Get
                Return Me._NumGestao_abc
            End Get
            Set(byval value as UAUADODB.Field)
                Me._NumGestao_abc = value        
            End Set
        End Property

    End class

    ''' <summary>
    ''' One MyFields per entity instance, shared by the typed and string properties.
    ''' </summary>
    Private fields as MyFields = new MyFields()

#End Region

#Region "Property Methods"

#Region "Num_abc"
''' <summary>
''' The property reads and writes the column through GetField, using the cached field and
''' the column name together.
''' </summary>
Public Overridable Property Num_abc() As Integer
Get
        ' GetField receives both the cached field and the column name. GetInteger then reads the
        ' value from the current row.
        Return Me.GetInteger(Me.GetField(fields.Num_abc, ColumnNames.Num_abc))
End Get
Set(ByVal Value As Integer)
        ' Writes to the current row only. In the Info-based AddNew, Num_abc is never assigned,
        ' because it is the identity.
        Me.SetInteger(Me.GetField(fields.Num_abc, ColumnNames.Num_abc), Value)
End Set
End Property


#End Region

#Region "EmpresaOrc_abc"
Public Overridable Property EmpresaOrc_abc() As Short
Get
        ' GetShort matches the SmallInt parameter type of EmpresaOrc_abc.
        Return Me.GetShort(Me.GetField(fields.EmpresaOrc_abc, ColumnNames.EmpresaOrc_abc))
End Get
Set(ByVal Value As Short)
        Me.SetShort(Me.GetField(fields.EmpresaOrc_abc, ColumnNames.EmpresaOrc_abc), Value)
End Set
End Property


#End Region

#Region "ObraOrc_abc"
Public Overridable Property ObraOrc_abc() As String
Get
        ' Text is read as stored. The parameter for this column has size 5.
        Return Me.GetString(Me.GetField(fields.ObraOrc_abc, ColumnNames.ObraOrc_abc))
End Get
Set(ByVal Value As String)
        Me.SetString(Me.GetField(fields.ObraOrc_abc, ColumnNames.ObraOrc_abc), Value)
End Set
End Property


#End Region

#Region "CodOrc_abc"
Public Overridable Property CodOrc_abc() As Integer
Get
        Return Me.GetInteger(Me.GetField(fields.CodOrc_abc, ColumnNames.CodOrc_abc))
End Get
Set(ByVal Value As Integer)
        Me.SetInteger(Me.GetField(fields.CodOrc_abc, ColumnNames.CodOrc_abc), Value)
End Set
End Property


#End Region

#Region "Data_abc"
Public Overridable Property Data_abc() As DateTime
Get
        ' A DateTime value. Use s_Data_abc to handle a null column as String.Empty.
        Return Me.GetDateTime(Me.GetField(fields.Data_abc, ColumnNames.Data_abc))
End Get
Set(ByVal Value As DateTime)
        Me.SetDateTime(Me.GetField(fields.Data_abc, ColumnNames.Data_abc), Value)
End Set
End Property


#End Region

#Region "Quem_abc"
Public Overridable Property Quem_abc() As String
Get
        Return Me.GetString(Me.GetField(fields.Quem_abc, ColumnNames.Quem_abc))
End Get
Set(ByVal Value As String)
        Me.SetString(Me.GetField(fields.Quem_abc, ColumnNames.Quem_abc), Value)
End Set
End Property


#End Region

#Region "DataTermino_abc"
Public Overridable Property DataTermino_abc() As DateTime
Get
        Return Me.GetDateTime(Me.GetField(fields.DataTermino_abc, ColumnNames.DataTermino_abc))
End Get
Set(ByVal Value As DateTime)
        Me.SetDateTime(Me.GetField(fields.DataTermino_abc, ColumnNames.DataTermino_abc), Value)
End Set
End Property


#End Region

#Region "AtInat_abc"
Public Overridable Property AtInat_abc() As Byte
Get
        ' Byte type, so a caller converting a value above 255 to Byte fails in Visual Basic before
        ' SetByte is reached.
        Return Me.GetByte(Me.GetField(fields.AtInat_abc, ColumnNames.AtInat_abc))
End Get
Set(ByVal Value As Byte)
        Me.SetByte(Me.GetField(fields.AtInat_abc, ColumnNames.AtInat_abc), Value)
End Set
End Property


#End Region

#Region "Distribuida_abc"
Public Overridable Property Distribuida_abc() As Byte
Get
        Return Me.GetByte(Me.GetField(fields.Distribuida_abc, ColumnNames.Distribuida_abc))
End Get
Set(ByVal Value As Byte)
        Me.SetByte(Me.GetField(fields.Distribuida_abc, ColumnNames.Distribuida_abc), Value)
End Set
End Property


#End Region

#Region "DescGestao_abc"
Public Overridable Property DescGestao_abc() As String
Get
        Return Me.GetString(Me.GetField(fields.DescGestao_abc, ColumnNames.DescGestao_abc))
End Get
Set(ByVal Value As String)
        Me.SetString(Me.GetField(fields.DescGestao_abc, ColumnNames.DescGestao_abc), Value)
End Set
End Property


#End Region

#Region "NumGestao_abc"
Public Overridable Property NumGestao_abc() As Integer
Get
        ' Same Integer accessors as Num_abc and CodOrc_abc.
        Return Me.GetInteger(Me.GetField(fields.NumGestao_abc, ColumnNames.NumGestao_abc))
End Get
Set(ByVal Value As Integer)
        Me.SetInteger(Me.GetField(fields.NumGestao_abc, ColumnNames.NumGestao_abc), Value)
End Set
End Property


#End Region


#End Region	'End of Property Methods

#Region "String Property Methods"

#Region "s_Num_abc"
''' <summary>
''' An empty string stands for a null column in both directions. Reading a null gives
''' String.Empty, and assigning String.Empty sets the column to null. Any other text is
''' converted and assigned through the typed property.
''' </summary>
Public Overridable Property s_Num_abc() As String
Get
' The null check comes before GetField, so GetIntegerAsString never sees a null column.
If Me.IsColumnNull(ColumnNames.Num_abc) Then
Return String.Empty
Else
Return Me.GetIntegerAsString(Me.GetField(fields.Num_abc, ColumnNames.Num_abc))
End If
End Get
Set(ByVal Value As String)
' In Visual Basic, comparing Nothing with String.Empty by = gives True, so assigning Nothing also
' sets the column null. A single space does not.
If String.Empty = Value Then
Me.SetColumnNull(ColumnNames.Num_abc)
Else
' Goes through the typed property, so the converted value ends in SetInteger on the same field.
Me.Num_abc = Me.SetIntegerAsString(Value)
End If
End Set
End Property

    
#End Region

#Region "s_EmpresaOrc_abc"
Public Overridable Property s_EmpresaOrc_abc() As String
Get
If Me.IsColumnNull(ColumnNames.EmpresaOrc_abc) Then
Return String.Empty
Else
' Same null handling as s_Num_abc, with GetShortAsString for the SmallInt column.
Return Me.GetShortAsString(Me.GetField(fields.EmpresaOrc_abc, ColumnNames.EmpresaOrc_abc))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
Me.SetColumnNull(ColumnNames.EmpresaOrc_abc)
Else
Me.EmpresaOrc_abc = Me.SetShortAsString(Value)
End If
End Set
End Property

    
#End Region

#Region "s_ObraOrc_abc"
Public Overridable Property s_ObraOrc_abc() As String
Get
If Me.IsColumnNull(ColumnNames.ObraOrc_abc) Then
Return String.Empty
Else
Return Me.GetStringAsString(Me.GetField(fields.ObraOrc_abc, ColumnNames.ObraOrc_abc))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
Me.SetColumnNull(ColumnNames.ObraOrc_abc)
Else
' Non-empty text passes through SetStringAsString and then the typed ObraOrc_abc setter.
Me.ObraOrc_abc = Me.SetStringAsString(Value)
End If
End Set
End Property

    
#End Region

#Region "s_CodOrc_abc"
Public Overridable Property s_CodOrc_abc() As String
Get
If Me.IsColumnNull(ColumnNames.CodOrc_abc) Then
Return String.Empty
Else
Return Me.GetIntegerAsString(Me.GetField(fields.CodOrc_abc, ColumnNames.CodOrc_abc))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
Me.SetColumnNull(ColumnNames.CodOrc_abc)
Else
Me.CodOrc_abc = Me.SetIntegerAsString(Value)
End If
End Set
End Property

    
#End Region

#Region "s_Data_abc"
Public Overridable Property s_Data_abc() As String
Get
If Me.IsColumnNull(ColumnNames.Data_abc) Then
Return String.Empty
Else
Return Me.GetDateTimeAsString(Me.GetField(fields.Data_abc, ColumnNames.Data_abc))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
Me.SetColumnNull(ColumnNames.Data_abc)
Else
' The text is converted by SetDateTimeAsString before it reaches the DateTime property.
Me.Data_abc = Me.SetDateTimeAsString(Value)
End If
End Set
End Property

    
#End Region

#Region "s_Quem_abc"
Public Overridable Property s_Quem_abc() As String
Get
If Me.IsColumnNull(ColumnNames.Quem_abc) Then
Return String.Empty
Else
Return Me.GetStringAsString(Me.GetField(fields.Quem_abc, ColumnNames.Quem_abc))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
Me.SetColumnNull(ColumnNames.Quem_abc)
Else
Me.Quem_abc = Me.SetStringAsString(Value)
End If
End Set
End Property

    
#End Region

#Region "s_DataTermino_abc"
Public Overridable Property s_DataTermino_abc() As String
Get
If Me.IsColumnNull(ColumnNames.DataTermino_abc) Then
Return String.Empty
Else
Return Me.GetDateTimeAsString(Me.GetField(fields.DataTermino_abc, ColumnNames.DataTermino_abc))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
Me.SetColumnNull(ColumnNames.DataTermino_abc)
Else
' Same conversion path as s_Data_abc, for the end-date column.
Me.DataTermino_abc = Me.SetDateTimeAsString(Value)
End If
End Set
End Property

    
#End Region

#Region "s_AtInat_abc"
Public Overridable Property s_AtInat_abc() As String
Get
If Me.IsColumnNull(ColumnNames.AtInat_abc) Then
Return String.Empty
Else
Return Me.GetByteAsString(Me.GetField(fields.AtInat_abc, ColumnNames.AtInat_abc))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
Me.SetColumnNull(ColumnNames.AtInat_abc)
Else
' The converted result is assigned to the Byte property AtInat_abc.
Me.AtInat_abc = Me.SetByteAsString(Value)
End If
End Set
End Property

    
#End Region

#Region "s_Distribuida_abc"
Public Overridable Property s_Distribuida_abc() As String
Get
If Me.IsColumnNull(ColumnNames.Distribuida_abc) Then
Return String.Empty
Else
Return Me.GetByteAsString(Me.GetField(fields.Distribuida_abc, ColumnNames.Distribuida_abc))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
Me.SetColumnNull(ColumnNames.Distribuida_abc)
Else
Me.Distribuida_abc = Me.SetByteAsString(Value)
End If
End Set
End Property

    
#End Region

#Region "s_DescGestao_abc"
Public Overridable Property s_DescGestao_abc() As String
Get
If Me.IsColumnNull(ColumnNames.DescGestao_abc) Then
Return String.Empty
Else
Return Me.GetStringAsString(Me.GetField(fields.DescGestao_abc, ColumnNames.DescGestao_abc))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
Me.SetColumnNull(ColumnNames.DescGestao_abc)
Else
Me.DescGestao_abc = Me.SetStringAsString(Value)
End If
End Set
End Property

    
#End Region

#Region "s_NumGestao_abc"
Public Overridable Property s_NumGestao_abc() As String
Get
If Me.IsColumnNull(ColumnNames.NumGestao_abc) Then
Return String.Empty
Else
Return Me.GetIntegerAsString(Me.GetField(fields.NumGestao_abc, ColumnNames.NumGestao_abc))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
Me.SetColumnNull(ColumnNames.NumGestao_abc)
Else
' Same path as s_Num_abc: SetIntegerAsString, then the typed setter.
Me.NumGestao_abc = Me.SetIntegerAsString(Value)
End If
End Set
End Property

    
#End Region


#End Region	'End of String Property Methods

#Region "Commands"
    ''' <summary>
    ''' Loads every row of QuerySource with no filter and returns the Boolean result of LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The table name is appended without brackets here, unlike the other commands in this
        ' class.
        Return MyBase.LoadFromSql("SELECT * FROM " +  Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_abc As Integer) As Boolean

        ' Maps each parameter object to its value, for both the declaration text and LoadFromSql.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim where As String = ""
        ' The key is a fresh Num_abc parameter from the factory, and the value is the method
        ' argument.
        parametros.Add(_CurvaABC.Parameters.Num_abc,Num_abc)

        ' The declaration text comes first, then the SELECT with an empty where string. The
        ' primary-key predicate from GetWherePrimaryKey is appended only in the LoadFromSql
        ' call, so the two pieces must be joined there.
        Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' With where still empty, this text ends in "WHERE ".
        sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

        where = MyBase.GetWherePrimaryKey()

        ' Passes the same dictionary, so the parameter declared in the text is the one bound to
        ' the key value.
        Return MyBase.LoadFromSql(sqlAccess + where, parametros)

    End Function

    ''' <summary>
    ''' One CurvaABCColumnNames instance is created on first call and returned on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As CurvaABCColumnNames
        ' Only the first call creates the instance. Later calls return the one held in ne.
        If ne Is Nothing Then
            ne = new CurvaABCColumnNames()
        End If
        Return ne
    End Function
    ''' <summary>
    ''' Starts as Nothing and is set by the first ColumnNamesCOM call.
    ''' </summary>
    Private ne As CurvaABCColumnNames 
#End Region  	

#Region "TableSchema Related"
    ''' <summary>
    ''' ValidaDadosNotNull is the only check applied. The Try/Throw rethrows the exception
    ''' unchanged with its stack.
    ''' </summary>
    Private Sub ValidaDados(objCurvaABCInfo As CurvaABCInfo)
        Try
            ' Any exception from the null check leaves ValidaDados at once, so the callers never
            ' reach their base operations.
            ValidaDadosNotNull(objCurvaABCInfo)
            Return
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This check has an empty body, so deletion is not blocked here by any condition.
    ''' </summary>
    Private Sub ValidaDELETE(Num_abc As Int32)
    End Sub

    ''' <summary>
    ''' ObraOrc_abc is the only column checked for Nothing. Names of failing columns are
    ''' collected with a trailing comma, for example "ObraOrc_abc,", and passed to
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCurvaABCInfo As CurvaABCInfo)
        ' Starts empty. It stays empty only when every checked column is present.
        Dim param As String = ""
        Try

            ' Only Nothing fails this test. An empty string in ObraOrc_abc passes.
            If objCurvaABCInfo.ObraOrc_abc Is Nothing Then
                param &= "ObraOrc_abc,"
            End If

            If param <> "" Then
                ' The first argument is an empty string, and the second lists the failing columns.
                Throw New ExceptionValoresInvalidos("", param)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When rows are already loaded and a row with the same primary key is found, that row is
    ''' overwritten with the new values and no row is added. A new row is added only when the
    ''' lookup ends at EOF or nothing is loaded. Num_abc is never copied, because it is the
    ''' identity column.
    ''' </summary>
    Public Overloads Sub AddNew(objCurvaABCInfo As CurvaABCInfo)
            Try
                ' Validation runs before any row is positioned or added, so invalid input leaves
                ' the recordset unchanged.
                ValidaDados(objCurvaABCInfo)
                If MyBase.RowCount <> 0 Then
                    ' Example: with loaded keys 1, 2 and 3, an info object with Num_abc 2 lands on
                    ' row 2, which is then overwritten. With Num_abc 7 the lookup reaches EOF and
                    ' a new row is added.
                    MyBase.FindByPrimaryKey(objCurvaABCInfo)
                    ' DefaultView is cast to the ADO RecordsetClass to read EOF after the lookup.
                    If CType(DefaultView, UAUADODB.RecordsetClass).EOF Then
                        MyBase.AddNew()
                    End If
                Else
                    MyBase.AddNew()
                End If
            ' From here the values go to whichever row the branches above left current, either the
            ' found row or the new one.
            Me.EmpresaOrc_abc = objCurvaABCInfo.EmpresaOrc_abc
            Me.ObraOrc_abc = objCurvaABCInfo.ObraOrc_abc
            Me.CodOrc_abc = objCurvaABCInfo.CodOrc_abc
                ' Nullable columns keep a null from the info object as a column null rather
                ' than a default value. EmpresaOrc_abc, ObraOrc_abc, CodOrc_abc, AtInat_abc
                ' and NumGestao_abc are copied as they are.
                If objCurvaABCInfo.IsColumnNull(objCurvaABCInfo.ColumnNames.Data_abc) Then
                    Me.SetColumnNull(objCurvaABCInfo.ColumnNames.Data_abc)
                Else
                    Me.Data_abc = objCurvaABCInfo.Data_abc
                End If
                If objCurvaABCInfo.IsColumnNull(objCurvaABCInfo.ColumnNames.Quem_abc) Then
                    Me.SetColumnNull(objCurvaABCInfo.ColumnNames.Quem_abc)
                Else
                    Me.Quem_abc = objCurvaABCInfo.Quem_abc
                End If
                If objCurvaABCInfo.IsColumnNull(objCurvaABCInfo.ColumnNames.DataTermino_abc) Then
                    Me.SetColumnNull(objCurvaABCInfo.ColumnNames.DataTermino_abc)
                Else
                    Me.DataTermino_abc = objCurvaABCInfo.DataTermino_abc
                End If
            Me.AtInat_abc = objCurvaABCInfo.AtInat_abc
                If objCurvaABCInfo.IsColumnNull(objCurvaABCInfo.ColumnNames.Distribuida_abc) Then
                    Me.SetColumnNull(objCurvaABCInfo.ColumnNames.Distribuida_abc)
                Else
                    Me.Distribuida_abc = objCurvaABCInfo.Distribuida_abc
                End If
                If objCurvaABCInfo.IsColumnNull(objCurvaABCInfo.ColumnNames.DescGestao_abc) Then
                    Me.SetColumnNull(objCurvaABCInfo.ColumnNames.DescGestao_abc)
                Else
                    Me.DescGestao_abc = objCurvaABCInfo.DescGestao_abc
                End If
            Me.NumGestao_abc = objCurvaABCInfo.NumGestao_abc
                Return
            Catch ex As Exception
                Throw
            End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert. The value returned is the Num_abc held by the
    ''' info object after MyBase.Insert returns.
    ''' </summary>
    Public Function Insert(objCurvaABCInfo As CurvaABCInfo) As Int32
            Try
                ' If validation throws, MyBase.Insert is never called.
                ValidaDados(objCurvaABCInfo)
                ' The base insert receives the same info object that validation checked.
                MyBase.Insert(objCurvaABCInfo)
                Return objCurvaABCInfo.Num_abc                    
            Catch ex As Exception
                Throw
            End Try
    End Function

    ''' <summary>
    ''' Validation runs before the base update, so a missing ObraOrc_abc stops the update before
    ''' any command runs.
    ''' </summary>
    Public Sub Alter(objCurvaABCInfo As CurvaABCInfo)
            Try
                ' Same validation as Insert and AddNew, so the rule for ObraOrc_abc applies to
                ' updates as well.
                ValidaDados(objCurvaABCInfo)
                ' The base update receives the validated info object unchanged.
                MyBase.Alter(objCurvaABCInfo)

                Return
            Catch ex As Exception
                Throw
            End Try
    End Sub

''' <summary>
''' Only the key is needed, so an info object carrying just Num_abc is built and passed to the
''' overload.
''' </summary>
Public Sub Delete(Num_abc As Int32)
    Try
        ' The overload called below runs ValidaDELETE again, so this path calls it twice.
        ValidaDELETE(Num_abc)
        Dim objCurvaABCInfo As New CurvaABCInfo()
                ' Only the key is set. The other info fields keep whatever values a new
                ' CurvaABCInfo starts with.
                objCurvaABCInfo.Num_abc = Num_abc
        ' Calls the Info overload, which deletes in the database and then from the loaded rows.
        Delete(objCurvaABCInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' The base delete runs first. If rows are loaded, the matching row is then also removed from
''' the local recordset so that it no longer shows. The position and filter are saved before the
''' key lookup moves the cursor, and restored afterwards.
''' </summary>
Public Sub Delete(objCurvaABCInfo As CurvaABCInfo)
    Dim _Num_abc As New CurvaABC()
    Try
        ValidaDELETE(objCurvaABCInfo.Num_abc)
        ' The database delete runs first. If it throws, the local recordset is left untouched.
        MyBase.Delete(objCurvaABCInfo)
        If  MyBase.RowCount <> 0 Then
            ' Saved before FindByPrimaryKey, which moves the cursor and may change the view.
            MyBase.ArmazenarPosicaoEFiltro()
            ' A separate key-only info object is used for the lookup, so the caller's object is
            ' not passed to FindByPrimaryKey.
            Dim objCurvaABCInfoKey As New CurvaABCInfo()
                    objCurvaABCInfoKey.Num_abc = objCurvaABCInfo.Num_abc
            MyBase.FindByPrimaryKey(objCurvaABCInfoKey)
            ' The key may not be among the loaded rows. In that case EOF is reached and only
            ' the database delete has taken effect.
            If Not CType(DefaultView, UAUADODB.RecordsetClass).EOF then      
                ' Removes only the current row, which is the one the key lookup found.
                CType(DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                ' AcceptChanges is applied to the same current row, using adAffectCurrent as well.
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If
            ' Runs whether or not a loaded row matched, so the cursor and filter always return to
            ' their saved state.
            MyBase.RestaurarPosicaoFiltro()
        End If
    Catch ex As Exception
        Throw
    End Try
End Sub

Public Function GetInfoData() As  CurvaABCInfo
    ' A new info object on every call, so the caller never gets a shared instance.
    Dim objCurvaABCInfo As New CurvaABCInfo()
    ' This test fails when EOF or BOF is true, which for an ADO recordset means there is no
    ' current row. In that case an empty info object is returned.
    If Not CType(DefaultView, UAUADODB.RecordsetClass).EOF andalso Not CType(DefaultView, UAUADODB.RecordsetClass).BOF Then
        ' Num_abc, EmpresaOrc_abc, ObraOrc_abc and CodOrc_abc are copied without null checks.
        objCurvaABCInfo.Num_abc =  Me.Num_abc
        objCurvaABCInfo.EmpresaOrc_abc =  Me.EmpresaOrc_abc
        objCurvaABCInfo.ObraOrc_abc =  Me.ObraOrc_abc
        objCurvaABCInfo.CodOrc_abc =  Me.CodOrc_abc
        ' Columns that are null are not copied, so the info object keeps its own values for
        ' them.
        If Not IsColumnNull( ColumnNames.Data_abc) Then
            objCurvaABCInfo.Data_abc =  Me.Data_abc
        End If
        If Not IsColumnNull( ColumnNames.Quem_abc) Then
            objCurvaABCInfo.Quem_abc =  Me.Quem_abc
        End If
        If Not IsColumnNull( ColumnNames.DataTermino_abc) Then
            objCurvaABCInfo.DataTermino_abc =  Me.DataTermino_abc
        End If
        ' AtInat_abc is copied without a null check, unlike Distribuida_abc just below.
        objCurvaABCInfo.AtInat_abc =  Me.AtInat_abc
        If Not IsColumnNull( ColumnNames.Distribuida_abc) Then
            objCurvaABCInfo.Distribuida_abc =  Me.Distribuida_abc
        End If
        If Not IsColumnNull( ColumnNames.DescGestao_abc) Then
            objCurvaABCInfo.DescGestao_abc =  Me.DescGestao_abc
        End If
        ' NumGestao_abc is also copied without a null check, as AddNew copies it back.
        objCurvaABCInfo.NumGestao_abc =  Me.NumGestao_abc
    End If
        ' Returned filled from the current row, or with a new info object's own values when there
        ' is no current row.
        Return objCurvaABCInfo
End Function


#End Region	

End Class
