' Gives row access and query building for the DescCotacao table on top of a UAUADODB recordset
' held by the SqlClientEntity base. Typed properties read and write the twelve fields of the
' current row through a per-column Field slot. The s_ properties give a string view of the same
' fields, where an empty string means null. The Where, Aggregate and Joins properties each build
' one helper on first read; each helper registers conditions, aggregate entries or joins on the
' entity's Query. AddNew, Insert and Alter run ValidaDados before touching data, Delete runs
' ValidaDELETE before the base delete and then brings the loaded rows in line, and the Get*Command
' overrides build the insert, update and delete commands from the same parameter set.
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices

''' <summary>
''' Data-access base for the DescCotacao table. The key is six columns: Empresa, CodForn,
''' NumCot, NumSim, Condicao and Tipo. The other columns are the discount value, two texts, Cap,
''' and the change date and user.
''' </summary>
Public MustInherit Class _DescCotacao
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Holds at most one cached condition per column for one entity. Each cache field starts as
    ''' Nothing and is filled on the first read of its property, so the clause grows only with the
    ''' columns a caller actually touches.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is stored so that every condition built later, cached or not, is added to
        ''' that entity's Query under its QuerySource table name.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Use the TearOff properties directly when one column needs more than one condition,
        ''' such as a lower and an upper bound, because each access there adds a new condition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created on first use and kept for the life of this clause.
                If _tearOff Is Nothing Then
                    ' The tear-off gets a reference back to this clause and reaches the entity's
                    ' Query through it, so both kinds of access feed the same query.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' The same tear-off object serves every cached property, and it is also returned
                ' to callers who need more than one condition on a column.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The cached condition is the one already added to the query, so settings made on it
        ''' are seen by the query.
        ''' </summary>
        Public ReadOnly Property Empresa_DescCot() As WhereParameter
            Get
                ' The first read creates the condition through TearOff, which also adds it to the
                ' query. Later reads return that same object without adding another, so reading
                ' Empresa_DescCot twice and setting a value each time leaves one condition holding
                ' the second value, not two conditions.
                If _Empresa_DescCot_W Is Nothing Then
                    _Empresa_DescCot_W = TearOff.Empresa_DescCot
                End If
                Return _Empresa_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_DescCot: one condition per column, kept until WhereClauseReset
        ''' sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property CodForn_DescCot() As WhereParameter
            Get
                If _CodForn_DescCot_W Is Nothing Then
                    _CodForn_DescCot_W = TearOff.CodForn_DescCot
                End If
                Return _CodForn_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' NumCot follows the same pattern; the condition returned here uses the Equal operand set
        ''' by the tear-off until the caller changes it.
        ''' </summary>
        Public ReadOnly Property NumCot_DescCot() As WhereParameter
            Get
                If _NumCot_DescCot_W Is Nothing Then
                    _NumCot_DescCot_W = TearOff.NumCot_DescCot
                End If
                Return _NumCot_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' NumSim is cached the same way as the other key columns.
        ''' </summary>
        Public ReadOnly Property NumSim_DescCot() As WhereParameter
            Get
                If _NumSim_DescCot_W Is Nothing Then
                    _NumSim_DescCot_W = TearOff.NumSim_DescCot
                End If
                Return _NumSim_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' Condicao is a Byte column, so a value set on this condition must fit 0 to 255 to match
        ''' the TinyInt parameter type.
        ''' </summary>
        Public ReadOnly Property Condicao_DescCot() As WhereParameter
            Get
                If _Condicao_DescCot_W Is Nothing Then
                    _Condicao_DescCot_W = TearOff.Condicao_DescCot
                End If
                Return _Condicao_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' This property always returns the one cached condition, so a range on Desconto, such as a
        ''' lower and an upper bound, needs two reads of TearOff.Desconto_DescCot instead.
        ''' </summary>
        Public ReadOnly Property Desconto_DescCot() As WhereParameter
            Get
                If _Desconto_DescCot_W Is Nothing Then
                    _Desconto_DescCot_W = TearOff.Desconto_DescCot
                End If
                Return _Desconto_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' Descricao, HistLanc and Cap are text columns; their conditions carry the VarChar lengths
        ''' set in Parameters.
        ''' </summary>
        Public ReadOnly Property Descricao_DescCot() As WhereParameter
            Get
                If _Descricao_DescCot_W Is Nothing Then
                    _Descricao_DescCot_W = TearOff.Descricao_DescCot
                End If
                Return _Descricao_DescCot_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_DescCot() As WhereParameter
            Get
                If _HistLanc_DescCot_W Is Nothing Then
                    _HistLanc_DescCot_W = TearOff.HistLanc_DescCot
                End If
                Return _HistLanc_DescCot_W
            End Get
        End Property

        Public ReadOnly Property Cap_DescCot() As WhereParameter
            Get
                If _Cap_DescCot_W Is Nothing Then
                    _Cap_DescCot_W = TearOff.Cap_DescCot
                End If
                Return _Cap_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' DataAlt is a date column; a range on it needs two tear-off conditions, one per bound,
        ''' because this cached one can hold only a single comparison.
        ''' </summary>
        Public ReadOnly Property DataAlt_DescCot() As WhereParameter
            Get
                If _DataAlt_DescCot_W Is Nothing Then
                    _DataAlt_DescCot_W = TearOff.DataAlt_DescCot
                End If
                Return _DataAlt_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' UsrAlt is cached like every other column; the condition is built from its VarChar
        ''' parameter of length 8.
        ''' </summary>
        Public ReadOnly Property UsrAlt_DescCot() As WhereParameter
            Get
                If _UsrAlt_DescCot_W Is Nothing Then
                    _UsrAlt_DescCot_W = TearOff.UsrAlt_DescCot
                End If
                Return _UsrAlt_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' Tipo is the sixth key column and is cached here like the other five.
        ''' </summary>
        Public ReadOnly Property Tipo_DescCot() As WhereParameter
            Get
                If _Tipo_DescCot_W Is Nothing Then
                    _Tipo_DescCot_W = TearOff.Tipo_DescCot
                End If
                Return _Tipo_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave the old
        ''' conditions in the query. Flushing only the query would leave cached conditions that
        ''' are no longer part of it, so later changes to them would have no effect.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' All twelve cache fields are cleared, one per column. A column added to the table
            ' later needs its own line here, or its cached condition would outlive a reset while
            ' the query no longer holds it.
            _Empresa_DescCot_W = Nothing
            _CodForn_DescCot_W = Nothing
            _NumCot_DescCot_W = Nothing
            _NumSim_DescCot_W = Nothing
            _Condicao_DescCot_W = Nothing
            _Desconto_DescCot_W = Nothing
            _Descricao_DescCot_W = Nothing
            _HistLanc_DescCot_W = Nothing
            _Cap_DescCot_W = Nothing
            _DataAlt_DescCot_W = Nothing
            _UsrAlt_DescCot_W = Nothing
            _Tipo_DescCot_W = Nothing
            ' The query flush runs after the cache is cleared, so the next read of any property
            ' builds and registers a fresh condition on the emptied query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One slot per column, Nothing until the matching property is first read. These where
        ''' caches and the aggregate caches share the _W suffix but are separate fields of separate
        ''' classes.
        ''' </summary>
        Private _Empresa_DescCot_W As WhereParameter = Nothing
        Private _CodForn_DescCot_W As WhereParameter = Nothing
        Private _NumCot_DescCot_W As WhereParameter = Nothing
        Private _NumSim_DescCot_W As WhereParameter = Nothing
        Private _Condicao_DescCot_W As WhereParameter = Nothing
        Private _Desconto_DescCot_W As WhereParameter = Nothing
        Private _Descricao_DescCot_W As WhereParameter = Nothing
        Private _HistLanc_DescCot_W As WhereParameter = Nothing
        Private _Cap_DescCot_W As WhereParameter = Nothing
        Private _DataAlt_DescCot_W As WhereParameter = Nothing
        Private _UsrAlt_DescCot_W As WhereParameter = Nothing
        Private _Tipo_DescCot_W As WhereParameter = Nothing

        ''' <summary>
        ''' Builds a new condition on every property read and registers it at once, with no cache.
        ''' Two reads of the same property therefore put two separate conditions for that column
        ''' into the query, which is how two bounds on one column are expressed.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The clause's private _entity field is reachable from here because this class is
            ''' nested inside WhereClause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_DescCot() As WhereParameter
                Get
                    ' The Parameters property supplies the column's data type and size for the
                    ' condition.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_DescCot, Parameters.Empresa_DescCot, WhereParameter.Operand.Equal)
                    ' The condition is registered before it is returned, so merely reading the
                    ' property, even without setting a value on the result, leaves the condition
                    ' in the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_DescCot() As WhereParameter
                Get
                    ' The column name and the parameter name share the text CodForn_DescCot, with
                    ' only the parameter carrying the @ prefix.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_DescCot, Parameters.CodForn_DescCot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_DescCot() As WhereParameter
                Get
                    ' Parameters.NumCot_DescCot is read fresh here, so this condition gets its own
                    ' parameter object from CriaADODBAParameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_DescCot, Parameters.NumCot_DescCot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSim_DescCot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSim_DescCot, Parameters.NumSim_DescCot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Condicao_DescCot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Condicao_DescCot, Parameters.Condicao_DescCot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desconto_DescCot() As WhereParameter
                Get
                    ' Desconto's condition takes the parameter built with DataTypeEnum.adDouble
                    ' and the size figures 18 and 6, unlike the SqlDbType-based parameters of the
                    ' other columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desconto_DescCot, Parameters.Desconto_DescCot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_DescCot() As WhereParameter
                Get
                    ' The Descricao condition carries the VarChar parameter of length 150.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_DescCot, Parameters.Descricao_DescCot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_DescCot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_DescCot, Parameters.HistLanc_DescCot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_DescCot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_DescCot, Parameters.Cap_DescCot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_DescCot() As WhereParameter
                Get
                    ' The DataAlt condition takes the DateTime parameter, so the value set on it
                    ' should be a date.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_DescCot, Parameters.DataAlt_DescCot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_DescCot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_DescCot, Parameters.UsrAlt_DescCot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_DescCot() As WhereParameter
                Get
                    ' Tipo uses the TinyInt parameter; like every tear-off property, each read
                    ' adds another Equal condition to the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_DescCot, Parameters.Tipo_DescCot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor and never replaced; it is this object's only path to the
            ''' entity and its Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Created by the TearOff property on first read and then shared by all cached properties
        ''' of this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The owning entity, whose Query receives every condition this clause creates and whose
        ''' query is flushed by WhereClauseReset.
        ''' </summary>
        Private _entity As BusinessEntity

    End Class

    ''' <summary>
    ''' Created once per entity and kept, so the conditions cached in it persist until
    ''' WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As _DescCotacao.WhereClause
        Get
            ' The clause is kept for the life of the entity, so its cache and the query stay in
            ' step across calls.
            If _whereClause Is Nothing Then
                ' Passing Me gives the clause the entity whose Query and QuerySource all its
                ' conditions use.
                _whereClause = New _DescCotacao.WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until the first read of Where.
    ''' </summary>
    Private _whereClause As _DescCotacao.WhereClause = Nothing
#End Region


#Region "Aggregate Clause"
    ''' <summary>
    ''' Same layout as WhereClause but for aggregate entries: one cached entry per column, created
    ''' through a tear-off and added to the entity's aggregate list.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' The entity is kept so every entry lands in that entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Each TearOff access adds a new aggregate entry, which allows more than one aggregate
        ''' on the same column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Created on first read and reused, so cached properties and direct tear-off reads
                ' go through one object.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read creates and registers one aggregate entry for Empresa_DescCot; later
        ''' reads return that same entry, so settings made through it twice change one entry rather
        ''' than adding a second.
        ''' </summary>
        Public ReadOnly Property Empresa_DescCot() As AggregateParameter
            Get
                If _Empresa_DescCot_W Is Nothing Then
                    _Empresa_DescCot_W = TearOff.Empresa_DescCot
                End If
                Return _Empresa_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_DescCot, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property CodForn_DescCot() As AggregateParameter
            Get
                If _CodForn_DescCot_W Is Nothing Then
                    _CodForn_DescCot_W = TearOff.CodForn_DescCot
                End If
                Return _CodForn_DescCot_W
            End Get
        End Property

        Public ReadOnly Property NumCot_DescCot() As AggregateParameter
            Get
                If _NumCot_DescCot_W Is Nothing Then
                    _NumCot_DescCot_W = TearOff.NumCot_DescCot
                End If
                Return _NumCot_DescCot_W
            End Get
        End Property

        Public ReadOnly Property NumSim_DescCot() As AggregateParameter
            Get
                If _NumSim_DescCot_W Is Nothing Then
                    _NumSim_DescCot_W = TearOff.NumSim_DescCot
                End If
                Return _NumSim_DescCot_W
            End Get
        End Property

        Public ReadOnly Property Condicao_DescCot() As AggregateParameter
            Get
                If _Condicao_DescCot_W Is Nothing Then
                    _Condicao_DescCot_W = TearOff.Condicao_DescCot
                End If
                Return _Condicao_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' Desconto is the double-valued column; its aggregate entry is built from the adDouble
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property Desconto_DescCot() As AggregateParameter
            Get
                If _Desconto_DescCot_W Is Nothing Then
                    _Desconto_DescCot_W = TearOff.Desconto_DescCot
                End If
                Return _Desconto_DescCot_W
            End Get
        End Property

        Public ReadOnly Property Descricao_DescCot() As AggregateParameter
            Get
                If _Descricao_DescCot_W Is Nothing Then
                    _Descricao_DescCot_W = TearOff.Descricao_DescCot
                End If
                Return _Descricao_DescCot_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_DescCot() As AggregateParameter
            Get
                If _HistLanc_DescCot_W Is Nothing Then
                    _HistLanc_DescCot_W = TearOff.HistLanc_DescCot
                End If
                Return _HistLanc_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' The Cap entry follows the same pattern; a second aggregate on Cap needs the tear-off.
        ''' </summary>
        Public ReadOnly Property Cap_DescCot() As AggregateParameter
            Get
                If _Cap_DescCot_W Is Nothing Then
                    _Cap_DescCot_W = TearOff.Cap_DescCot
                End If
                Return _Cap_DescCot_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_DescCot() As AggregateParameter
            Get
                If _DataAlt_DescCot_W Is Nothing Then
                    _DataAlt_DescCot_W = TearOff.DataAlt_DescCot
                End If
                Return _DataAlt_DescCot_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_DescCot() As AggregateParameter
            Get
                If _UsrAlt_DescCot_W Is Nothing Then
                    _UsrAlt_DescCot_W = TearOff.UsrAlt_DescCot
                End If
                Return _UsrAlt_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' Tipo is cached like the others; its entry carries the TinyInt parameter.
        ''' </summary>
        Public ReadOnly Property Tipo_DescCot() As AggregateParameter
            Get
                If _Tipo_DescCot_W Is Nothing Then
                    _Tipo_DescCot_W = TearOff.Tipo_DescCot
                End If
                Return _Tipo_DescCot_W
            End Get
        End Property

        ''' <summary>
        ''' Same two steps as WhereClauseReset, for the same reason: the cached entries and the
        ''' query's aggregate list must be cleared together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' As in WhereClauseReset, all twelve slots are cleared. A new column needs a line here
            ' as well as a cache field and a property.
            _Empresa_DescCot_W = Nothing
            _CodForn_DescCot_W = Nothing
            _NumCot_DescCot_W = Nothing
            _NumSim_DescCot_W = Nothing
            _Condicao_DescCot_W = Nothing
            _Desconto_DescCot_W = Nothing
            _Descricao_DescCot_W = Nothing
            _HistLanc_DescCot_W = Nothing
            _Cap_DescCot_W = Nothing
            _DataAlt_DescCot_W = Nothing
            _UsrAlt_DescCot_W = Nothing
            _Tipo_DescCot_W = Nothing
            ' The flush follows the cache clearing, so the next property read adds a fresh entry
            ' to the emptied aggregate list.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' One slot per column, each Nothing until its property is first read.
        ''' </summary>
        Private _Empresa_DescCot_W As AggregateParameter = Nothing
        Private _CodForn_DescCot_W As AggregateParameter = Nothing
        Private _NumCot_DescCot_W As AggregateParameter = Nothing
        Private _NumSim_DescCot_W As AggregateParameter = Nothing
        Private _Condicao_DescCot_W As AggregateParameter = Nothing
        Private _Desconto_DescCot_W As AggregateParameter = Nothing
        Private _Descricao_DescCot_W As AggregateParameter = Nothing
        Private _HistLanc_DescCot_W As AggregateParameter = Nothing
        Private _Cap_DescCot_W As AggregateParameter = Nothing
        Private _DataAlt_DescCot_W As AggregateParameter = Nothing
        Private _UsrAlt_DescCot_W As AggregateParameter = Nothing
        Private _Tipo_DescCot_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Each property read builds a new aggregate entry and adds it at once, with no caching, so
        ''' reading the same property twice gives two entries for one column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The clause's private _entity is reachable here because this class is nested inside
            ''' AggregateClause.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_DescCot() As AggregateParameter
                Get
                    ' Unlike a where condition, an aggregate entry is added to the query
                    ' without the table name.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_DescCot, Parameters.Empresa_DescCot)
                    ' The entry is added before it is returned, so reading the property alone is
                    ' enough to put it in the aggregate list.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_DescCot() As AggregateParameter
                Get
                    ' The entry pairs the column name with a freshly built CodForn parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_DescCot, Parameters.CodForn_DescCot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_DescCot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_DescCot, Parameters.NumCot_DescCot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSim_DescCot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSim_DescCot, Parameters.NumSim_DescCot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Condicao_DescCot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Condicao_DescCot, Parameters.Condicao_DescCot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desconto_DescCot() As AggregateParameter
                Get
                    ' Desconto's entry uses the adDouble parameter with the size figures 18 and 6.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desconto_DescCot, Parameters.Desconto_DescCot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_DescCot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_DescCot, Parameters.Descricao_DescCot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_DescCot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_DescCot, Parameters.HistLanc_DescCot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_DescCot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_DescCot, Parameters.Cap_DescCot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_DescCot() As AggregateParameter
                Get
                    ' DataAlt's entry uses the DateTime parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_DescCot, Parameters.DataAlt_DescCot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_DescCot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_DescCot, Parameters.UsrAlt_DescCot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_DescCot() As AggregateParameter
                Get
                    ' Tipo's entry uses the TinyInt parameter; every read adds another entry.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_DescCot, Parameters.Tipo_DescCot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor; it is the only link from this tear-off to the entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Created on first read of TearOff and then shared.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' The owning entity, whose aggregate list receives every entry and is emptied by
        ''' AggregateClauseReset.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    Public ReadOnly Property Aggregate() As _DescCotacao.AggregateClause
        Get
            ' Created on the first read with this entity and kept; AggregateClauseReset empties it
            ' but the same clause object stays in use.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _DescCotacao.AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As _DescCotacao.AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds a positional INSERT whose column list and marker list both come from the parameters
    ''' CreateParameters appends. With all twelve columns the text reads INSERT INTO [DescCotacao]
    ''' ([Empresa_DescCot],[CodForn_DescCot],...,[Tipo_DescCot]) VALUES (?,?,...,?), with twelve
    ''' names and twelve markers in column order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        ' sb collects the bracketed column names and sb2 the matching "?" markers, one of each per
        ' parameter.
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim sb2 As System.Text.StringBuilder = New System.Text.StringBuilder()

        ' adCmdText marks the command text as a SQL statement rather than a table name or a stored
        ' procedure name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Insert and update take all twelve columns in this order, while delete takes only the
        ' six key columns.
        CreateParameters(cmd)

        ' The loop runs once per appended parameter; for @Empresa_DescCot it adds
        ' "[Empresa_DescCot]," to sb and "?," to sb2.
        For Each p As Parameter In cmd.Parameters
            sb.Append("[")
            ' Parameter names carry an "@" prefix, and removing it yields the column name, so
            ' "@Cap_DescCot" becomes [Cap_DescCot].
            sb.Append(p.Name.Replace("@", ""))
            sb.Append("],")
            sb2.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma of each list. With twelve
        ' parameters there are twelve bracketed names and twelve "?" marks. The marks are
        ' positional, so names and values stay matched only because both lists come from the
        ' same loop over cmd.Parameters. CreateParameters always appends twelve, so neither
        ' list is empty; an empty one would make Length - 1 equal -1 and ToString would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sb.ToString(0, sb.Length - 1), sb2.ToString(0, sb2.Length - 1))

        ' The parameters stay on the command in the same order as the markers, so the nth
        ' parameter's value fills the nth listed column.
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same twelve parameters as the insert and leaves the SQL text to GetSQLUpdate, which
    ''' receives that parameter list in column order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' GetSQLUpdate is handed cmd.Parameters after CreateParameters has filled it, so this call
        ' must stay after that step.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Builds a delete that names only the six key columns, with the parameter declarations placed
    ''' ahead of the DELETE statement in one text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As Command = New Command()

        ' adCmdText here too, because the text is a batch of declarations plus a statement.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' These are the six columns listed by GetPrimaryKeyFields. The value columns and the
        ' change date and user play no part in the delete.
        cmd.Parameters.Append(Parameters.Empresa_DescCot)
        cmd.Parameters.Append(Parameters.CodForn_DescCot)
        cmd.Parameters.Append(Parameters.NumCot_DescCot)
        cmd.Parameters.Append(Parameters.NumSim_DescCot)
        cmd.Parameters.Append(Parameters.Condicao_DescCot)
        cmd.Parameters.Append(Parameters.Tipo_DescCot)

        ' The declaration text is built from the parameters already appended, so all six must
        ' be appended before this call. The DELETE statement is added after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The table name is bracketed, so with QuerySource DescCotacao the statement begins DELETE
        ' FROM [DescCotacao] WHERE, followed by the text GetWherePrimaryKey returns.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        ' The returned command holds the six key parameters in column order, Empresa first and
        ' Tipo last.
        Return cmd

    End Function

    ''' <summary>
    ''' Appends all twelve parameters in table column order, Empresa first and Tipo last. Insert and
    ''' update both use it, so this order sets the insert's column list and marker order. A new
    ''' column needs a line here, in Parameters, in ColumnNames, in MyFields and in the clause
    ''' classes.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)

        ' Each Parameters read builds a new parameter object, so each command owns its own twelve
        ' parameters.
        cmd.Parameters.Append(Parameters.Empresa_DescCot)
        cmd.Parameters.Append(Parameters.CodForn_DescCot)
        cmd.Parameters.Append(Parameters.NumCot_DescCot)
        cmd.Parameters.Append(Parameters.NumSim_DescCot)
        cmd.Parameters.Append(Parameters.Condicao_DescCot)
        cmd.Parameters.Append(Parameters.Desconto_DescCot)
        cmd.Parameters.Append(Parameters.Descricao_DescCot)
        cmd.Parameters.Append(Parameters.HistLanc_DescCot)
        cmd.Parameters.Append(Parameters.Cap_DescCot)
        cmd.Parameters.Append(Parameters.DataAlt_DescCot)
        cmd.Parameters.Append(Parameters.UsrAlt_DescCot)
        cmd.Parameters.Append(Parameters.Tipo_DescCot)

    End Sub

    ''' <summary>
    ''' Returns a new six-element array on each call, so a caller that changes the array does not
    ''' affect later calls.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Dim keys(5) gives six elements, indexes 0 to 5. The names are alphabetical, not in
        ' the column order used by CreateParameters and the delete command. Nothing may pair
        ' this list with those parameter lists by position.
        Dim keys(5) As String
        ' These strings match the ColumnNames constants exactly, without brackets or the @ prefix.
        keys(0) = "CodForn_DescCot"
        keys(1) = "Condicao_DescCot"
        keys(2) = "Empresa_DescCot"
        keys(3) = "NumCot_DescCot"
        keys(4) = "NumSim_DescCot"
        keys(5) = "Tipo_DescCot"
        Return keys
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row position by rewinding and stepping forward, so the cost
    ''' grows with the index. Out-of-range indexes are clamped to the first or the last row instead
    ''' of failing.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An Index at or past RowCount moves to the last row. With 3 rows and Index 5, two
        ' MoveNext calls run.
        If (Index >= Me.RowCount) Then
            ' Rewind puts the cursor on the first row, and the loop bound RowCount - 2 gives
            ' RowCount - 1 steps, which reach the last row. With no rows, every Index takes this
            ' branch because 0 >= 0, and the loop runs zero times, leaving only the Rewind.
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            ' Exit Sub keeps the general stepping loop below from running after the clamp.
            Exit Sub
        End If
        ' Zero and negative indexes both land on the first row.
        If (Index <= 0) Then
            ' Rewind alone lands on the first row, position 0.
            Me.Rewind()
            Exit Sub
        End If
        ' Positions count from zero, so Index 2 on 3 rows takes two MoveNext calls and stops
        ' on the third row.
        Me.Rewind()
        ' The bound Index - 1 gives Index steps; because 1 <= Index < RowCount holds here, each
        ' MoveNext lands on an existing row.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, so each caller gets its own parameter
    ''' object rather than a shared one. Every name carries the @ prefix that the insert command and
    ''' AddJoinCondition strip to get the column name.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_DescCot As Parameter
            Get
                ' Empresa is a SmallInt, matching the Short type of the Empresa_DescCot property.
                ' The size argument is 0 for the integer and date columns here, while the VarChar
                ' columns pass their lengths.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_DescCot", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodForn_DescCot As Parameter
            Get
                ' Int matches the Integer property type; CodForn, NumCot and NumSim all use it.
                Return UAUADODBUtil.CriaADODBAParameter("@CodForn_DescCot", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCot_DescCot As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCot_DescCot", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSim_DescCot As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSim_DescCot", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Condicao_DescCot As Parameter
            Get
                ' Condicao and Tipo are TinyInt, matching their Byte properties, so values on both
                ' sides lie in 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Condicao_DescCot", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desconto_DescCot As Parameter
            Get
                ' This is the only parameter built from DataTypeEnum rather than SqlDbType, and
                ' the only one given two size figures, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@Desconto_DescCot", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_DescCot As Parameter
            Get
                ' The VarChar lengths declared here are 150 for Descricao, 500 for HistLanc, 30
                ' for Cap and 8 for UsrAlt.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_DescCot", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_DescCot As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_DescCot", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_DescCot As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_DescCot", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_DescCot As Parameter
            Get
                ' DataAlt is a DateTime, matching the Date property that ValidaDadosNotNull checks
                ' on the info object.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_DescCot", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_DescCot As Parameter
            Get
                ' UsrAlt is declared with length 8; ValidaDadosNotNull tests it only for Nothing,
                ' not for length.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_DescCot", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_DescCot As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_DescCot", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

#Region "Querying"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and caches one join condition per column, the
    ''' same pattern as WhereClause, but the conditions are stored in the JoinParameter under a
    ''' string key.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is the state that matters; this wrapper adds only the per-column cache
        ''' on top of it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter itself, not this clause, so the
                    ' conditions it creates live in that parameter and outlast this wrapper.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column is added on the joined table held by this JoinParameter, not on
            ' DescCotacao.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears the result columns taken from the joined table; join conditions are left as they
        ''' are.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached ones together, for the same reason as
        ''' WhereClauseReset. It is Protected, so only a class derived from JoinClause can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_DescCot_J = Nothing
            _CodForn_DescCot_J = Nothing
            _NumCot_DescCot_J = Nothing
            _NumSim_DescCot_J = Nothing
            _Condicao_DescCot_J = Nothing
            _Desconto_DescCot_J = Nothing
            _Descricao_DescCot_J = Nothing
            _HistLanc_DescCot_J = Nothing
            _Cap_DescCot_J = Nothing
            _DataAlt_DescCot_J = Nothing
            _UsrAlt_DescCot_J = Nothing
            _Tipo_DescCot_J = Nothing
        End Sub

        ''' <summary>
        ''' Gets or creates a condition on ColumnParameter's column, compared against a column of
        ''' another join when FromJoinClause is given. Operand takes effect only when a new
        ''' condition is created; for a key already stored it is ignored and the stored condition
        ''' comes back unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim key As String
            Dim j As JoinCondition
            If Not FromJoinClause Is Nothing Then
                ' The key names the column on the other joined table, so alias "F" and
                ' parameter "@CodForn_DescCot" give "[F].[CodForn_DescCot]". Without a clause
                ' the key is the bare column name, which is the key the TearOff properties
                ' use, so both return the same condition.
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            Else
                ' With no other clause, "@Tipo_DescCot" gives the key "Tipo_DescCot".
                key = ColumnParameter.Name.Replace("@", "")
            End If

            ' A condition already stored under this key is returned as it is, so a key never
            ' holds more than one condition.
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                ' The stored object is returned, so changes made through it are seen by the join.
                j = _joinparameter.JoinConditions(key)
            Else
                ' Unlike the tear-off conditions, this one passes Nothing as its last argument
                ' where the tear-off passes the table name DescCotacao.
                j = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The new condition goes into the JoinParameter's map under its key, so a later
                ' call with the same key takes the lookup branch above.
                _joinparameter.AddJoinCondition(j)
            End If

            Return j
        End Function

        ''' <summary>
        ''' Cached in this wrapper only. JoinsProxy.Item builds a new JoinClause per call, so the
        ''' cache starts empty each time; the tear-off then finds the stored condition by key
        ''' instead of adding another.
        ''' </summary>
        Public ReadOnly Property Empresa_DescCot As JoinCondition
            Get
                If _Empresa_DescCot_J Is Nothing Then
                    _Empresa_DescCot_J = TearOff.Empresa_DescCot
                End If
                Return _Empresa_DescCot_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_DescCot; the tear-off supplies the stored condition if the key
        ''' already exists.
        ''' </summary>
        Public ReadOnly Property CodForn_DescCot As JoinCondition
            Get
                If _CodForn_DescCot_J Is Nothing Then
                    _CodForn_DescCot_J = TearOff.CodForn_DescCot
                End If
                Return _CodForn_DescCot_J
            End Get
        End Property

        Public ReadOnly Property NumCot_DescCot As JoinCondition
            Get
                If _NumCot_DescCot_J Is Nothing Then
                    _NumCot_DescCot_J = TearOff.NumCot_DescCot
                End If
                Return _NumCot_DescCot_J
            End Get
        End Property

        Public ReadOnly Property NumSim_DescCot As JoinCondition
            Get
                If _NumSim_DescCot_J Is Nothing Then
                    _NumSim_DescCot_J = TearOff.NumSim_DescCot
                End If
                Return _NumSim_DescCot_J
            End Get
        End Property

        Public ReadOnly Property Condicao_DescCot As JoinCondition
            Get
                If _Condicao_DescCot_J Is Nothing Then
                    _Condicao_DescCot_J = TearOff.Condicao_DescCot
                End If
                Return _Condicao_DescCot_J
            End Get
        End Property

        ''' <summary>
        ''' Desconto's join condition is built from the adDouble parameter when first created.
        ''' </summary>
        Public ReadOnly Property Desconto_DescCot As JoinCondition
            Get
                If _Desconto_DescCot_J Is Nothing Then
                    _Desconto_DescCot_J = TearOff.Desconto_DescCot
                End If
                Return _Desconto_DescCot_J
            End Get
        End Property

        Public ReadOnly Property Descricao_DescCot As JoinCondition
            Get
                If _Descricao_DescCot_J Is Nothing Then
                    _Descricao_DescCot_J = TearOff.Descricao_DescCot
                End If
                Return _Descricao_DescCot_J
            End Get
        End Property

        Public ReadOnly Property HistLanc_DescCot As JoinCondition
            Get
                If _HistLanc_DescCot_J Is Nothing Then
                    _HistLanc_DescCot_J = TearOff.HistLanc_DescCot
                End If
                Return _HistLanc_DescCot_J
            End Get
        End Property

        Public ReadOnly Property Cap_DescCot As JoinCondition
            Get
                If _Cap_DescCot_J Is Nothing Then
                    _Cap_DescCot_J = TearOff.Cap_DescCot
                End If
                Return _Cap_DescCot_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_DescCot As JoinCondition
            Get
                If _DataAlt_DescCot_J Is Nothing Then
                    _DataAlt_DescCot_J = TearOff.DataAlt_DescCot
                End If
                Return _DataAlt_DescCot_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_DescCot As JoinCondition
            Get
                If _UsrAlt_DescCot_J Is Nothing Then
                    _UsrAlt_DescCot_J = TearOff.UsrAlt_DescCot
                End If
                Return _UsrAlt_DescCot_J
            End Get
        End Property

        ''' <summary>
        ''' Tipo is cached here like the other columns.
        ''' </summary>
        Public ReadOnly Property Tipo_DescCot As JoinCondition
            Get
                If _Tipo_DescCot_J Is Nothing Then
                    _Tipo_DescCot_J = TearOff.Tipo_DescCot
                End If
                Return _Tipo_DescCot_J
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, this one looks the key up first and reuses a
        ''' stored condition, so repeated reads never add a second condition for the same column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter
            ''' <summary>
            ''' Despite its name, _clause holds the JoinParameter, which owns the JoinConditions
            ''' map.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    ' The key is the bare column name, the same form AddJoinCondition uses when no
                    ' FromJoinClause is given, so both paths share one entry per column.
                    If (_clause.JoinConditions.ContainsKey("Empresa_DescCot")) Then
                        j = _clause.JoinConditions.Item("Empresa_DescCot")
                    Else
                        ' The table name DescCotacao and the Equal operand are fixed at creation;
                        ' the lookup branch above returns the stored condition without changing
                        ' either.
                        j = New JoinCondition("Empresa_DescCot", Parameters.Empresa_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property

            Public ReadOnly Property CodForn_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("CodForn_DescCot")) Then
                        j = _clause.JoinConditions.Item("CodForn_DescCot")
                    Else
                        ' Same get-or-create step for CodForn, under the key "CodForn_DescCot".
                        j = New JoinCondition("CodForn_DescCot", Parameters.CodForn_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property

            Public ReadOnly Property NumCot_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("NumCot_DescCot")) Then
                        j = _clause.JoinConditions.Item("NumCot_DescCot")
                    Else
                        j = New JoinCondition("NumCot_DescCot", Parameters.NumCot_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property

            Public ReadOnly Property NumSim_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("NumSim_DescCot")) Then
                        j = _clause.JoinConditions.Item("NumSim_DescCot")
                    Else
                        j = New JoinCondition("NumSim_DescCot", Parameters.NumSim_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property

            Public ReadOnly Property Condicao_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("Condicao_DescCot")) Then
                        j = _clause.JoinConditions.Item("Condicao_DescCot")
                    Else
                        j = New JoinCondition("Condicao_DescCot", Parameters.Condicao_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property

            Public ReadOnly Property Desconto_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("Desconto_DescCot")) Then
                        j = _clause.JoinConditions.Item("Desconto_DescCot")
                    Else
                        ' Desconto's new condition takes the adDouble parameter.
                        j = New JoinCondition("Desconto_DescCot", Parameters.Desconto_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property

            Public ReadOnly Property Descricao_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("Descricao_DescCot")) Then
                        j = _clause.JoinConditions.Item("Descricao_DescCot")
                    Else
                        j = New JoinCondition("Descricao_DescCot", Parameters.Descricao_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property

            Public ReadOnly Property HistLanc_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("HistLanc_DescCot")) Then
                        j = _clause.JoinConditions.Item("HistLanc_DescCot")
                    Else
                        j = New JoinCondition("HistLanc_DescCot", Parameters.HistLanc_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property

            Public ReadOnly Property Cap_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("Cap_DescCot")) Then
                        j = _clause.JoinConditions.Item("Cap_DescCot")
                    Else
                        j = New JoinCondition("Cap_DescCot", Parameters.Cap_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property

            Public ReadOnly Property DataAlt_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("DataAlt_DescCot")) Then
                        j = _clause.JoinConditions.Item("DataAlt_DescCot")
                    Else
                        j = New JoinCondition("DataAlt_DescCot", Parameters.DataAlt_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property

            Public ReadOnly Property UsrAlt_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("UsrAlt_DescCot")) Then
                        j = _clause.JoinConditions.Item("UsrAlt_DescCot")
                    Else
                        j = New JoinCondition("UsrAlt_DescCot", Parameters.UsrAlt_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property

            Public ReadOnly Property Tipo_DescCot() As JoinCondition
                Get
                    Dim j As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("Tipo_DescCot")) Then
                        j = _clause.JoinConditions.Item("Tipo_DescCot")
                    Else
                        ' Tipo's new condition takes the TinyInt parameter and the table name
                        ' DescCotacao.
                        j = New JoinCondition("Tipo_DescCot", Parameters.Tipo_DescCot, "", WhereParameter.Operand.Equal, False, Nothing, "DescCotacao")
                        _clause.AddJoinCondition(j)
                    End If
                    Return j
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions map every property reads and writes.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' The wrapped join; shared with the tear-off, so both see the same conditions.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Per-column caches, each Nothing until its property is read and cleared again by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Empresa_DescCot_J As JoinCondition = Nothing
        Private _CodForn_DescCot_J As JoinCondition = Nothing
        Private _NumCot_DescCot_J As JoinCondition = Nothing
        Private _NumSim_DescCot_J As JoinCondition = Nothing
        Private _Condicao_DescCot_J As JoinCondition = Nothing
        Private _Desconto_DescCot_J As JoinCondition = Nothing
        Private _Descricao_DescCot_J As JoinCondition = Nothing
        Private _HistLanc_DescCot_J As JoinCondition = Nothing
        Private _Cap_DescCot_J As JoinCondition = Nothing
        Private _DataAlt_DescCot_J As JoinCondition = Nothing
        Private _UsrAlt_DescCot_J As JoinCondition = Nothing
        Private _Tipo_DescCot_J As JoinCondition = Nothing
    End Class

    ''' <summary>
    ''' Stays Nothing until Joins is first read, so an entity that never uses joins never calls
    ''' SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created and registered with the query on first access. Later joins are added to this
    ''' same object, so the query sees them without registering again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration happens only in this branch, once per entity, with the same object
                ' that is then returned.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Adds an alias-based indexer to ListJoinsParameter that wraps each stored join in a
    ''' JoinClause.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that has not been added, so callers must check the
        ''' result before using it. Each call builds a new JoinClause whose cached fields start
        ''' empty, while conditions already stored for the alias remain.
        ''' </summary>
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' Contains and Item come from ListJoinsParameter and are looked up by the alias
                ' string.
                If MyBase.Contains(JoinedAlias) Then
                    ' The new wrapper shares the stored JoinParameter, so conditions set through
                    ' it reach the query even though the wrapper itself is not kept.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region

    ''' <summary>
    ''' Insert, Alter and AddNew all pass through here, so a rule added here applies to all
    ''' three.
    ''' </summary>
    Private Sub ValidaDados(objDescCotacaoInfo As DescCotacaoInfo)
        ' The only check is ValidaDadosNotNull; its exception passes through this method
        ' unchanged.
        Try
            ValidaDadosNotNull(objDescCotacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this first, passing the six key values in the alphabetical order
    ''' of GetPrimaryKeyFields.
    ''' </summary>
    Private Sub ValidaDELETE(CodForn_DescCot As Integer, Condicao_DescCot As Byte, Empresa_DescCot As Short, NumCot_DescCot As Integer, NumSim_DescCot As Integer, Tipo_DescCot As Byte)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDadosNotNull(objDescCotacaoInfo As DescCotacaoInfo)
        ' strErr starts empty and stays empty when both fields are present; that emptiness is the
        ' test for throwing below.
        Dim strErr As String = ""

        Try

            ' Each missing field name is appended with a trailing comma, and all of them are
            ' reported in one exception. With both missing, the list is
            ' "DataAlt_DescCot,UsrAlt_DescCot,".
            If objDescCotacaoInfo.DataAlt_DescCot = "#12:00:00 AM#" Then
                strErr &= "DataAlt_DescCot,"
            End If

            ' Only Nothing is rejected here, so an empty string passes this check.
            If objDescCotacaoInfo.UsrAlt_DescCot Is Nothing Then
                strErr &= "UsrAlt_DescCot,"
            End If

            ' The exception is raised once after both checks, so a caller sees every missing
            ' field together rather than only the first.
            If Not strErr = "" Then Throw New ExceptionValoresInvalidos("", strErr)

        Catch ex As Exception
            ' Throw without an argument rethrows the caught exception and keeps its stack
            ' trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into a row of this entity, reusing the loaded row with the same key
    ''' when one exists and adding a row otherwise. The info must pass ValidaDados first, so a
    ''' missing DataAlt or UsrAlt stops the call before any row changes.
    ''' </summary>
    Public Overloads Sub AddNew(objDescCotacaoInfo As DescCotacaoInfo)

        Try
            ' Validation runs before any row is added or changed, so an info that fails leaves
            ' the loaded rows untouched.
            ValidaDados(objDescCotacaoInfo)
            Dim dataview As UAUADODB.Recordset

            ' RowCount is an Integer used as a condition, so any nonzero count means rows are
            ' loaded in this entity.
            If (MyBase.RowCount) Then

                ' When rows are loaded, a row with the same key is reused and overwritten by
                ' the assignments below, instead of adding a second row with that key. A new
                ' row is added only when the lookup ends at EOF.
                MyBase.FindByPrimaryKey(objDescCotacaoInfo)
                ' Unlike Delete, this path does not save and restore the cursor position and
                ' filter, so after the call the cursor stays on the reused or newly added row that
                ' the assignments below fill.
                dataview = MyBase.DefaultView
                If (dataview.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is no row to search, so a new row is always added.
                MyBase.AddNew()
            End If

            ' The first five key columns are copied unconditionally; on a reused row they write
            ' back the same values the lookup matched.
            Me.Empresa_DescCot = objDescCotacaoInfo.Empresa_DescCot
            Me.CodForn_DescCot = objDescCotacaoInfo.CodForn_DescCot
            Me.NumCot_DescCot = objDescCotacaoInfo.NumCot_DescCot
            Me.NumSim_DescCot = objDescCotacaoInfo.NumSim_DescCot
            Me.Condicao_DescCot = objDescCotacaoInfo.Condicao_DescCot
            ' The four nullable columns (Desconto, Descricao, HistLanc, Cap) keep a null from
            ' the info object as null. The key columns, DataAlt, UsrAlt and Tipo are always
            ' copied as values.
            If objDescCotacaoInfo.IsColumnNull(objDescCotacaoInfo.ColumnNames().Desconto_DescCot) Then
                ' On a reused row this also clears a value the row held before, so these four
                ' columns end up matching the info object exactly, null included.
                Me.SetColumnNull(objDescCotacaoInfo.ColumnNames().Desconto_DescCot)
            Else
                Me.Desconto_DescCot = objDescCotacaoInfo.Desconto_DescCot
            End If
            If objDescCotacaoInfo.IsColumnNull(objDescCotacaoInfo.ColumnNames().Descricao_DescCot) Then
                Me.SetColumnNull(objDescCotacaoInfo.ColumnNames().Descricao_DescCot)
            Else
                Me.Descricao_DescCot = objDescCotacaoInfo.Descricao_DescCot
            End If
            If objDescCotacaoInfo.IsColumnNull(objDescCotacaoInfo.ColumnNames().HistLanc_DescCot) Then
                Me.SetColumnNull(objDescCotacaoInfo.ColumnNames().HistLanc_DescCot)
            Else
                Me.HistLanc_DescCot = objDescCotacaoInfo.HistLanc_DescCot
            End If
            If objDescCotacaoInfo.IsColumnNull(objDescCotacaoInfo.ColumnNames().Cap_DescCot) Then
                Me.SetColumnNull(objDescCotacaoInfo.ColumnNames().Cap_DescCot)
            Else
                Me.Cap_DescCot = objDescCotacaoInfo.Cap_DescCot
            End If
            ' DataAlt and UsrAlt have passed ValidaDadosNotNull, so they are copied without a null
            ' check.
            Me.DataAlt_DescCot = objDescCotacaoInfo.DataAlt_DescCot
            Me.UsrAlt_DescCot = objDescCotacaoInfo.UsrAlt_DescCot
            ' Tipo, the sixth key column, is set last, after the value columns.
            Me.Tipo_DescCot = objDescCotacaoInfo.Tipo_DescCot

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so a rejected info never reaches the database.
    ''' </summary>
    Public Overloads Sub Insert(objDescCotacaoInfo As DescCotacaoInfo)

        Try
            ValidaDados(objDescCotacaoInfo)
            ' The base Insert receives the same info object that passed validation.
            MyBase.Insert(objDescCotacaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base update, so a rejected info never reaches the database.
    ''' </summary>
    Public Overloads Sub Alter(objDescCotacaoInfo As DescCotacaoInfo)

        Try
            ValidaDados(objDescCotacaoInfo)
            ' The base Alter receives the same info object that passed validation.
            MyBase.Alter(objDescCotacaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Arguments follow the alphabetical key order, not the column order: CodForn, Condicao,
    ''' Empresa, NumCot, NumSim, Tipo.
    ''' </summary>
    Public Overloads Sub Delete(CodForn_DescCot As Integer, Condicao_DescCot As Byte, Empresa_DescCot As Short, NumCot_DescCot As Integer, NumSim_DescCot As Integer, Tipo_DescCot As Byte)

        Try
            ' ValidaDELETE takes the keys in the same alphabetical order as this method's
            ' parameters.
            ValidaDELETE(CodForn_DescCot, Condicao_DescCot, Empresa_DescCot, NumCot_DescCot, NumSim_DescCot, Tipo_DescCot)
            ' The info object carries only the key fields, and the delete path reads nothing
            ' else from it.
            Dim objInfo As New DescCotacaoInfo()
            ' Assigned in column order; only these six fields are set, and the rest of objInfo
            ' keeps its defaults.
            objInfo.Empresa_DescCot = Empresa_DescCot
            objInfo.CodForn_DescCot = CodForn_DescCot
            objInfo.NumCot_DescCot = NumCot_DescCot
            objInfo.NumSim_DescCot = NumSim_DescCot
            objInfo.Condicao_DescCot = Condicao_DescCot
            objInfo.Tipo_DescCot = Tipo_DescCot
            ' Passing an info object selects the other Delete overload, which deletes the database
            ' row and then removes the matching loaded row.
            Me.Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub Delete(objDescCotacaoInfo As DescCotacaoInfo)

        Dim objDescCotacao As DescCotacao

        objDescCotacao = New DescCotacao()

        Try
            ' Validation runs before MyBase.Delete, so an exception from it stops the call before
            ' the database is touched.
            ValidaDELETE(objDescCotacaoInfo.CodForn_DescCot, objDescCotacaoInfo.Condicao_DescCot, objDescCotacaoInfo.Empresa_DescCot, objDescCotacaoInfo.NumCot_DescCot, objDescCotacaoInfo.NumSim_DescCot, objDescCotacaoInfo.Tipo_DescCot)
            ' The database row is removed first. The block below only brings the rows loaded
            ' in this entity in line with it, and it runs only when rows are loaded.
            MyBase.Delete(objDescCotacaoInfo)
            ' Sincronia de dados
            If (MyBase.RowCount) Then
                Dim MyDataView As UAUADODB.Recordset
                Dim objDescCotacaoInfodel As DescCotacaoInfo
                ' A separate info object is built for the lookup instead of reusing the caller's
                ' object.
                objDescCotacaoInfodel = New DescCotacaoInfo()

                ' FindByPrimaryKey moves the cursor, so the cursor position and filter are
                ' saved first. RestaurarPosicaoFiltro puts them back, so a caller walking the
                ' rows is not left on a different row.
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the six key fields are copied, which is all FindByPrimaryKey needs to
                ' locate the row.
                objDescCotacaoInfodel.Empresa_DescCot = objDescCotacaoInfo.Empresa_DescCot
                objDescCotacaoInfodel.CodForn_DescCot = objDescCotacaoInfo.CodForn_DescCot
                objDescCotacaoInfodel.NumCot_DescCot = objDescCotacaoInfo.NumCot_DescCot
                objDescCotacaoInfodel.NumSim_DescCot = objDescCotacaoInfo.NumSim_DescCot
                objDescCotacaoInfodel.Condicao_DescCot = objDescCotacaoInfo.Condicao_DescCot
                objDescCotacaoInfodel.Tipo_DescCot = objDescCotacaoInfo.Tipo_DescCot

                ' The lookup runs after the database delete, so an exception from MyBase.Delete is
                ' rethrown before the loaded rows are searched.
                MyBase.FindByPrimaryKey(objDescCotacaoInfodel)
                MyDataView = Me.DefaultView
                ' If the deleted row was not among the loaded rows, the loaded set is left as
                ' it was.
                If Not (MyDataView.EOF) Then
                    ' MyDataView.Delete acts on the current row, which FindByPrimaryKey left on
                    ' the match, so nothing may move the cursor between the lookup and this call.
                    MyDataView.Delete()
                    Me.AcceptChanges()
                End If
                ' Runs whether or not the row was found, so the position and filter saved above
                ' are put back on both branches.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reads the row at the cursor, so a caller picks the row first, for example with Item, before
    ''' calling this.
    ''' </summary>
    Public Function GetInfoData() As DescCotacaoInfo

        Dim objDescCotacaoInfo As DescCotacaoInfo
        objDescCotacaoInfo = New DescCotacaoInfo()

        ' EOF or BOF means the recordset has no current row. In that case a blank info
        ' object is returned instead of reading fields from a missing row.
        If Not (MyBase.DefaultView.EOF OrElse MyBase.DefaultView.BOF) Then

            ' The five leading key columns are read without a null check.
            objDescCotacaoInfo.Empresa_DescCot = Me.Empresa_DescCot
            objDescCotacaoInfo.CodForn_DescCot = Me.CodForn_DescCot
            objDescCotacaoInfo.NumCot_DescCot = Me.NumCot_DescCot
            objDescCotacaoInfo.NumSim_DescCot = Me.NumSim_DescCot
            objDescCotacaoInfo.Condicao_DescCot = Me.Condicao_DescCot
            ' For a null column the matching info field is left unassigned.
            If Not Me.IsColumnNull(ColumnNames.Desconto_DescCot) Then
                ' Desconto is copied only when not null; otherwise the info field keeps its
                ' default.
                objDescCotacaoInfo.Desconto_DescCot = Me.Desconto_DescCot
            End If
            If Not Me.IsColumnNull(ColumnNames.Descricao_DescCot) Then
                objDescCotacaoInfo.Descricao_DescCot = Me.Descricao_DescCot
            End If
            If Not Me.IsColumnNull(ColumnNames.HistLanc_DescCot) Then
                objDescCotacaoInfo.HistLanc_DescCot = Me.HistLanc_DescCot
            End If
            If Not Me.IsColumnNull(ColumnNames.Cap_DescCot) Then
                objDescCotacaoInfo.Cap_DescCot = Me.Cap_DescCot
            End If
            ' DataAlt, UsrAlt and Tipo are read without a null check, unlike the four columns
            ' above.
            objDescCotacaoInfo.DataAlt_DescCot = Me.DataAlt_DescCot
            objDescCotacaoInfo.UsrAlt_DescCot = Me.UsrAlt_DescCot
            objDescCotacaoInfo.Tipo_DescCot = Me.Tipo_DescCot

        End If

        ' The info object is returned on both paths, filled or blank.
        Return objDescCotacaoInfo

    End Function

    Public Sub New()
        ' QuerySource is the table name placed into all generated SQL. Insert, delete and the
        ' key lookup wrap it in brackets, but LoadAll does not.
        Me.QuerySource = "DescCotacao"
    End Sub

    ''' <summary>
    ''' Adds an empty row. The overload taking a DescCotacaoInfo is the one that fills the row
    ''' with values.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' Calls the base AddNew only; the new row's fields are left for the caller to set.
        MyBase.AddNew()
    End Sub

    'LoadAll
    Public Function LoadAll() As Boolean
        ' Loads every row with no filter.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Arguments come in the alphabetical order of GetPrimaryKeyFields: CodForn, Condicao,
    ''' Empresa, NumCot, NumSim, Tipo. Empresa is a Short, and Condicao and Tipo are Bytes. A
    ''' caller passing 300 for Tipo therefore fails at conversion before any query runs.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodForn_DescCot As Integer, ByVal Condicao_DescCot As Byte, ByVal Empresa_DescCot As Short, ByVal NumCot_DescCot As Integer, ByVal NumSim_DescCot As Integer, ByVal Tipo_DescCot As Byte) As Boolean
        ' ListDictionary keeps insertion order, so the declarations are built in the order of the
        ' Add calls below.
        Dim parametros As ListDictionary = New ListDictionary()
        ' Still the empty string when it is concatenated two lines down.
        Dim strSQLAphWherePK As String = ""
        ' Keys are added in column order, with Empresa first, not in the argument order of
        ' this method.
        parametros.Add(Parameters.Empresa_DescCot, Empresa_DescCot)
        parametros.Add(Parameters.CodForn_DescCot, CodForn_DescCot)
        parametros.Add(Parameters.NumCot_DescCot, NumCot_DescCot)
        parametros.Add(Parameters.NumSim_DescCot, NumSim_DescCot)
        parametros.Add(Parameters.Condicao_DescCot, Condicao_DescCot)
        parametros.Add(Parameters.Tipo_DescCot, Tipo_DescCot)

        ' The declarations built from the six key parameters come first, and the SELECT
        ' follows them in the same batch.
        Dim strSQLAphParReturn As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' The WHERE text is still empty when this line runs, so the statement ends in " WHERE
        ' ". The key condition is attached only at the final LoadFromSql call, so these two
        ' steps must stay in this order.
        strSQLAphParReturn &= "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " + strSQLAphWherePK
        strSQLAphWherePK = Me.GetWherePrimaryKey()
        ' With QuerySource DescCotacao, the text passed here is the declarations, then SELECT *
        ' FROM [DescCotacao] WHERE, then the key condition, while parametros supplies the six
        ' values in column order.
        Return MyBase.LoadFromSql(strSQLAphParReturn & strSQLAphWherePK, parametros)

    End Function

    ''' <summary>
    ''' Created by ColumnNamesCOM on first call and then reused.
    ''' </summary>
    Private _columnNamesCOM As DescCotacaoColumnNames

    ''' <summary>
    ''' COM-visible wrapper of ColumnNames. The other nested classes are hidden from COM, so COM
    ''' callers read column names through ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class DescCotacaoColumnNames

        ''' <summary>
        ''' Returns the ColumnNames constant, so COM and .NET callers see the same column text.
        ''' </summary>
        Public ReadOnly Property Empresa_DescCot As String
            Get
                Return ColumnNames.Empresa_DescCot
            End Get
        End Property

        Public ReadOnly Property CodForn_DescCot As String
            Get
                Return ColumnNames.CodForn_DescCot
            End Get
        End Property

        Public ReadOnly Property NumCot_DescCot As String
            Get
                Return ColumnNames.NumCot_DescCot
            End Get
        End Property

        Public ReadOnly Property NumSim_DescCot As String
            Get
                Return ColumnNames.NumSim_DescCot
            End Get
        End Property

        Public ReadOnly Property Condicao_DescCot As String
            Get
                Return ColumnNames.Condicao_DescCot
            End Get
        End Property

        Public ReadOnly Property Desconto_DescCot As String
            Get
                Return ColumnNames.Desconto_DescCot
            End Get
        End Property

        Public ReadOnly Property Descricao_DescCot As String
            Get
                Return ColumnNames.Descricao_DescCot
            End Get
        End Property

        Public ReadOnly Property HistLanc_DescCot As String
            Get
                Return ColumnNames.HistLanc_DescCot
            End Get
        End Property

        Public ReadOnly Property Cap_DescCot As String
            Get
                Return ColumnNames.Cap_DescCot
            End Get
        End Property

        Public ReadOnly Property DataAlt_DescCot As String
            Get
                Return ColumnNames.DataAlt_DescCot
            End Get
        End Property

        Public ReadOnly Property UsrAlt_DescCot As String
            Get
                Return ColumnNames.UsrAlt_DescCot
            End Get
        End Property

        Public ReadOnly Property Tipo_DescCot As String
            Get
                Return ColumnNames.Tipo_DescCot
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One instance per entity, created on the first call.
    ''' </summary>
    Public Overloads Function ColumnNamesCOM() As DescCotacaoColumnNames
        ' The same wrapper is returned on every later call for this entity.
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New DescCotacaoColumnNames()
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Reads and writes go through the field slot in fields, looked up together with the column
    ''' name.
    ''' </summary>
    Public Overridable Property Empresa_DescCot() As Short
        Get
            ' GetField is given both the Field slot from fields and the column name; GetShort then
            ' turns that field's value into the Short returned here.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_DescCot, ColumnNames.Empresa_DescCot))
        End Get
        Set(ByVal Value As Short)
            ' SetShort writes the value through the same Field slot that the getter reads.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_DescCot, ColumnNames.Empresa_DescCot), Value)
        End Set
    End Property

    Public Overridable Property CodForn_DescCot() As Integer
        Get
            ' CodForn is read as an Integer, matching its Int parameter.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_DescCot, ColumnNames.CodForn_DescCot))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodForn_DescCot, ColumnNames.CodForn_DescCot), Value)
        End Set
    End Property

    Public Overridable Property NumCot_DescCot() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_DescCot, ColumnNames.NumCot_DescCot))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCot_DescCot, ColumnNames.NumCot_DescCot), Value)
        End Set
    End Property

    Public Overridable Property NumSim_DescCot() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSim_DescCot, ColumnNames.NumSim_DescCot))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSim_DescCot, ColumnNames.NumSim_DescCot), Value)
        End Set
    End Property

    Public Overridable Property Condicao_DescCot() As Byte
        Get
            ' Condicao is read as a Byte, matching its TinyInt parameter.
            Return MyBase.GetByte(MyBase.GetField(fields.Condicao_DescCot, ColumnNames.Condicao_DescCot))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Condicao_DescCot, ColumnNames.Condicao_DescCot), Value)
        End Set
    End Property

    Public Overridable Property Desconto_DescCot() As Double
        Get
            ' Desconto is read as a Double, matching its adDouble parameter.
            Return MyBase.GetDouble(MyBase.GetField(fields.Desconto_DescCot, ColumnNames.Desconto_DescCot))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Desconto_DescCot, ColumnNames.Desconto_DescCot), Value)
        End Set
    End Property

    Public Overridable Property Descricao_DescCot() As String
        Get
            ' Descricao is read through GetString; AddNew and GetInfoData check IsColumnNull
            ' before using this property.
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_DescCot, ColumnNames.Descricao_DescCot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_DescCot, ColumnNames.Descricao_DescCot), Value)
        End Set
    End Property

    Public Overridable Property HistLanc_DescCot() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLanc_DescCot, ColumnNames.HistLanc_DescCot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLanc_DescCot, ColumnNames.HistLanc_DescCot), Value)
        End Set
    End Property

    Public Overridable Property Cap_DescCot() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cap_DescCot, ColumnNames.Cap_DescCot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cap_DescCot, ColumnNames.Cap_DescCot), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_DescCot() As Date
        Get
            ' DataAlt is read as a Date; its value is copied into the info object by GetInfoData
            ' without a null check.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_DescCot, ColumnNames.DataAlt_DescCot))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_DescCot, ColumnNames.DataAlt_DescCot), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_DescCot() As String
        Get
            ' UsrAlt is read through GetString, like the other text columns.
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_DescCot, ColumnNames.UsrAlt_DescCot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_DescCot, ColumnNames.UsrAlt_DescCot), Value)
        End Set
    End Property

    Public Overridable Property Tipo_DescCot() As Byte
        Get
            ' Tipo is read as a Byte, matching its TinyInt parameter.
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_DescCot, ColumnNames.Tipo_DescCot))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_DescCot, ColumnNames.Tipo_DescCot), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column: a null reads as an empty string, and writing an empty string
    ''' stores null.
    ''' </summary>
    Public Overridable Property s_Empresa_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_DescCot) Then
                Return String.Empty
            Else
                ' The null check above runs first because this branch reads the field's value and
                ' formats it with GetShortAsString.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_DescCot, ColumnNames.Empresa_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the empty string maps to null, and any other text is converted to a Short
            ' before it is stored.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_DescCot)
            Else
                ' Writing through Me.Empresa_DescCot rather than SetShort directly sends string
                ' writes through the Overridable typed property, including any override of it.
                Me.Empresa_DescCot = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodForn_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodForn_DescCot) Then
                Return String.Empty
            Else
                ' CodForn's non-null value is formatted by GetIntegerAsString.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_DescCot, ColumnNames.CodForn_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodForn_DescCot)
            Else
                ' SetIntegerAsString turns the text into an Integer, which is then written through
                ' the typed property.
                Me.CodForn_DescCot = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCot_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCot_DescCot) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_DescCot, ColumnNames.NumCot_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCot_DescCot)
            Else
                ' Same conversion as CodForn, for NumCot.
                Me.NumCot_DescCot = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumSim_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSim_DescCot) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSim_DescCot, ColumnNames.NumSim_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumSim_DescCot)
            Else
                ' Same conversion as CodForn, for NumSim.
                Me.NumSim_DescCot = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Condicao_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Condicao_DescCot) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Condicao_DescCot, ColumnNames.Condicao_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Condicao_DescCot)
            Else
                ' SetByteAsString turns the text into a Byte before the typed property stores it.
                Me.Condicao_DescCot = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Desconto_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Desconto_DescCot) Then
                Return String.Empty
            Else
                ' Desconto's non-null value is formatted by GetDoubleAsString.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Desconto_DescCot, ColumnNames.Desconto_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Desconto_DescCot)
            Else
                ' SetDoubleAsString turns the text into a Double before the typed property stores
                ' it.
                Me.Desconto_DescCot = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descricao_DescCot) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_DescCot, ColumnNames.Descricao_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty description cannot be stored through this property because it becomes
            ' null, so null and empty look the same here.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_DescCot)
            Else
                Me.Descricao_DescCot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_HistLanc_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.HistLanc_DescCot) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_DescCot, ColumnNames.HistLanc_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.HistLanc_DescCot)
            Else
                ' An empty string stores null here, as for Descricao, so an empty HistLanc reads
                ' back through this property as empty either way.
                Me.HistLanc_DescCot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Cap_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Cap_DescCot) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_DescCot, ColumnNames.Cap_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Cap_DescCot)
            Else
                ' Non-empty text is passed through SetStringAsString and then the typed Cap
                ' property.
                Me.Cap_DescCot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_DescCot) Then
                Return String.Empty
            Else
                ' DataAlt's non-null value is formatted by GetDateTimeAsString.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_DescCot, ColumnNames.DataAlt_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string clears the date to null, and ValidaDadosNotNull checks this
            ' column on insert and update.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_DescCot)
            Else
                ' SetDateTimeAsString turns the text into a Date before the typed property stores
                ' it.
                Me.DataAlt_DescCot = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_DescCot) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_DescCot, ColumnNames.UsrAlt_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_DescCot)
            Else
                ' An empty string stores null here, while ValidaDadosNotNull checks the info
                ' object's UsrAlt only for Nothing.
                Me.UsrAlt_DescCot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_DescCot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_DescCot) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_DescCot, ColumnNames.Tipo_DescCot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_DescCot)
            Else
                ' Same conversion as Condicao, for Tipo.
                Me.Tipo_DescCot = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each constant equals the parameter name without "@". Insert column lists, join keys and
    ''' field lookups all depend on that match, so keep the two in step.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' These are the names passed to GetField, IsColumnNull and SetColumnNull, and the same
        ''' strings appear in GetPrimaryKeyFields and as the join tear-off keys.
        ''' </summary>
        Public Const Empresa_DescCot As String = "Empresa_DescCot"
        Public Const CodForn_DescCot As String = "CodForn_DescCot"
        Public Const NumCot_DescCot As String = "NumCot_DescCot"
        Public Const NumSim_DescCot As String = "NumSim_DescCot"
        Public Const Condicao_DescCot As String = "Condicao_DescCot"
        Public Const Desconto_DescCot As String = "Desconto_DescCot"
        Public Const Descricao_DescCot As String = "Descricao_DescCot"
        Public Const HistLanc_DescCot As String = "HistLanc_DescCot"
        Public Const Cap_DescCot As String = "Cap_DescCot"
        Public Const DataAlt_DescCot As String = "DataAlt_DescCot"
        Public Const UsrAlt_DescCot As String = "UsrAlt_DescCot"
        Public Const Tipo_DescCot As String = "Tipo_DescCot"

    End Class ' end ColumnNames


    ''' <summary>
    ''' Holds one recordset field per column, and GetField receives both the slot and the column
    ''' name.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Holds the Field for Empresa_DescCot; the entity passes it to GetField together with the
        ''' column name on each read and write.
        ''' </summary>
        Public Property Empresa_DescCot As UAUADODB.Field
            Get
                Return _Empresa_DescCot
            End Get
            Set
                _Empresa_DescCot = Value
            End Set
        End Property

        Public Property CodForn_DescCot As UAUADODB.Field
            Get
                Return _CodForn_DescCot
            End Get
            Set
                _CodForn_DescCot = Value
            End Set
        End Property

        Public Property NumCot_DescCot As UAUADODB.Field
            Get
                Return _NumCot_DescCot
            End Get
            Set
                _NumCot_DescCot = Value
            End Set
        End Property

        Public Property NumSim_DescCot As UAUADODB.Field
            Get
                Return _NumSim_DescCot
            End Get
            Set
                _NumSim_DescCot = Value
            End Set
        End Property

        Public Property Condicao_DescCot As UAUADODB.Field
            Get
                Return _Condicao_DescCot
            End Get
            Set
                _Condicao_DescCot = Value
            End Set
        End Property

        Public Property Desconto_DescCot As UAUADODB.Field
            Get
                Return _Desconto_DescCot
            End Get
            Set
                _Desconto_DescCot = Value
            End Set
        End Property

        Public Property Descricao_DescCot As UAUADODB.Field
            Get
                Return _Descricao_DescCot
            End Get
            Set
                _Descricao_DescCot = Value
            End Set
        End Property

        Public Property HistLanc_DescCot As UAUADODB.Field
            Get
                Return _HistLanc_DescCot
            End Get
            Set
                _HistLanc_DescCot = Value
            End Set
        End Property

        Public Property Cap_DescCot As UAUADODB.Field
            Get
                Return _Cap_DescCot
            End Get
            Set
                _Cap_DescCot = Value
            End Set
        End Property

        Public Property DataAlt_DescCot As UAUADODB.Field
            Get
                Return _DataAlt_DescCot
            End Get
            Set
                _DataAlt_DescCot = Value
            End Set
        End Property

        Public Property UsrAlt_DescCot As UAUADODB.Field
            Get
                Return _UsrAlt_DescCot
            End Get
            Set
                _UsrAlt_DescCot = Value
            End Set
        End Property

        Public Property Tipo_DescCot As UAUADODB.Field
            Get
                Return _Tipo_DescCot
            End Get
            Set
                _Tipo_DescCot = Value
            End Set
        End Property

        ''' <summary>
        ''' Backing slots, each Nothing until something assigns it through the matching property.
        ''' </summary>
        Dim _Empresa_DescCot As UAUADODB.Field
        Dim _CodForn_DescCot As UAUADODB.Field
        Dim _NumCot_DescCot As UAUADODB.Field
        Dim _NumSim_DescCot As UAUADODB.Field
        Dim _Condicao_DescCot As UAUADODB.Field
        Dim _Desconto_DescCot As UAUADODB.Field
        Dim _Descricao_DescCot As UAUADODB.Field
        Dim _HistLanc_DescCot As UAUADODB.Field
        Dim _Cap_DescCot As UAUADODB.Field
        Dim _DataAlt_DescCot As UAUADODB.Field
        Dim _UsrAlt_DescCot As UAUADODB.Field
        Dim _Tipo_DescCot As UAUADODB.Field
    End Class

    ''' <summary>
    ''' One MyFields per entity; its slots start as Nothing and go to GetField with the column name
    ''' on every typed read and write.
    ''' </summary>
    Private fields As MyFields = New MyFields()

End Class
