' Maps the PlanInsumo table onto an entity built on SqlClientEntity, and is compiled only when the
' netcf symbol is not defined. Typed properties read and write the current row through the base
' field accessors, and the s_ properties map an empty string to a database NULL. The Where,
' Aggregate and Joins objects are created lazily and put conditions into the entity's shared Query
' object when their column properties are read. Insert, update and delete commands are built from
' the Parameters factory, with Num_pi as the identity output. The info-object methods check
' required fields first and then pass the work to the base class.
#If Not netcf  Then
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports UAUADODB

#Region " _PlanInsumo "

''' <summary>
'''   Encapsulates the '[dbo].[PlanInsumo]' table
''' </summary>
Public MustInherit Class _PlanInsumo
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot, together with the
    ''' column name, to GetField. The slots start empty, and nothing in this class sets them
    ''' directly.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on PlanInsumo columns. Each column property adds at most one
    ''' WhereParameter to the entity's Query between resets. Hidden from COM because it hands out
    ''' WhereParameter objects directly.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that each parameter registers on that entity's Query and
        ''' QuerySource, not on some other instance.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused after that. Unlike the cached column properties below,
        ''' reading a column through TearOff adds a new parameter on every read. Two reads of
        ''' TearOff.Prod_pi therefore give two separate conditions on Prod_pi, for example a lower
        ''' and an upper bound.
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
        ''' The first read goes through TearOff, which registers the parameter with the Query, and
        ''' the result is cached. Later reads return the same object without adding another
        ''' condition. After WhereClauseReset, the next read registers a new one. The other column
        ''' properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Empresa_pi_W Is Nothing Then
                    _Empresa_pi_W = TearOff.Empresa_pi
                End If
                Return _Empresa_pi_W
            End Get
        End Property

        Public ReadOnly Property Item_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Item_pi_W Is Nothing Then
                    _Item_pi_W = TearOff.Item_pi
                End If
                Return _Item_pi_W
            End Get
        End Property

        Public ReadOnly Property Serv_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Serv_pi_W Is Nothing Then
                    _Serv_pi_W = TearOff.Serv_pi
                End If
                Return _Serv_pi_W
            End Get
        End Property

        Public ReadOnly Property Prod_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Prod_pi_W Is Nothing Then
                    _Prod_pi_W = TearOff.Prod_pi
                End If
                Return _Prod_pi_W
            End Get
        End Property

        Public ReadOnly Property Contrato_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Contrato_pi_W Is Nothing Then
                    _Contrato_pi_W = TearOff.Contrato_pi
                End If
                Return _Contrato_pi_W
            End Get
        End Property

        Public ReadOnly Property Obra_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Obra_pi_W Is Nothing Then
                    _Obra_pi_W = TearOff.Obra_pi
                End If
                Return _Obra_pi_W
            End Get
        End Property

        Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodIns_pi_W Is Nothing Then
                    _CodIns_pi_W = TearOff.CodIns_pi
                End If
                Return _CodIns_pi_W
            End Get
        End Property

        Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AtInat_pi_W Is Nothing Then
                    _AtInat_pi_W = TearOff.AtInat_pi
                End If
                Return _AtInat_pi_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrAlt_pi_W Is Nothing Then
                    _UsrAlt_pi_W = TearOff.UsrAlt_pi
                End If
                Return _UsrAlt_pi_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataAlt_pi_W Is Nothing Then
                    _DataAlt_pi_W = TearOff.DataAlt_pi
                End If
                Return _DataAlt_pi_W
            End Get
        End Property

        Public ReadOnly Property Num_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Num_pi_W Is Nothing Then
                    _Num_pi_W = TearOff.Num_pi
                End If
                Return _Num_pi_W
            End Get
        End Property

        Public ReadOnly Property Origem_pi() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Origem_pi_W Is Nothing Then
                    _Origem_pi_W = TearOff.Origem_pi
                End If
                Return _Origem_pi_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed to keep the cache and the Query in step. Clearing only the fields
        ''' would leave the old conditions active in the Query. Flushing only the Query would let
        ''' the cached properties return parameters the Query no longer holds, so values set on them
        ''' would have no effect.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_pi_W = Nothing
            _Item_pi_W = Nothing
            _Serv_pi_W = Nothing
            _Prod_pi_W = Nothing
            _Contrato_pi_W = Nothing
            _Obra_pi_W = Nothing
            _CodIns_pi_W = Nothing
            _AtInat_pi_W = Nothing
            _UsrAlt_pi_W = Nothing
            _DataAlt_pi_W = Nothing
            _Num_pi_W = Nothing
            _Origem_pi_W = Nothing
            ' Flushing runs after the fields are cleared, so no cached property can still point at
            ' a flushed parameter once the method returns.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    #Region "TearOff's"
        ''' <summary>
        ''' The uncached factory behind WhereClause. Each property builds a WhereParameter from the
        ''' column name, a new Parameters object and the Equal operand, then adds it to the Query
        ''' under the entity's QuerySource.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read creates and registers a new parameter. The caller is responsible for
            ''' avoiding duplicate conditions, which is what the cached WhereClause properties do.
            ''' </summary>
            Public ReadOnly Property Empresa_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_pi, Parameters.Empresa_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Item_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Item_pi, Parameters.Item_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Serv_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Serv_pi, Parameters.Serv_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Prod_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Prod_pi, Parameters.Prod_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Contrato_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Contrato_pi, Parameters.Contrato_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Obra_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_pi, Parameters.Obra_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodIns_pi, Parameters.CodIns_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_pi, Parameters.AtInat_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_pi, Parameters.UsrAlt_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_pi, Parameters.DataAlt_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Num_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_pi, Parameters.Num_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Origem_pi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Origem_pi, Parameters.Origem_pi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            ''' <summary>
            ''' The owning clause. Through it the tear-off reaches the entity's Query and
            ''' QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class
    #End Region

        ''' <summary>
        ''' Cached WhereParameters, one per column. Nothing means the column has no condition from
        ''' the cached path since creation or the last WhereClauseReset.
        ''' </summary>
        Private _Empresa_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Item_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Serv_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Prod_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Contrato_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Obra_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodIns_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _AtInat_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrAlt_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataAlt_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Num_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Origem_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every parameter created through this clause.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created once per entity and reused, so cached conditions build up across reads until
    ''' WhereClauseReset is called.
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
    ''' Counterpart of WhereClause for aggregate expressions. Each column property adds one
    ''' AggregateParameter to the Query and caches it until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' As with the where clause, reading through TearOff directly adds a new aggregate
        ''' parameter every time, while the column properties of this class cache the first one.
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
        ''' The first read registers an AggregateParameter through TearOff, and later reads return
        ''' the cached object. The other column properties below behave the same way.
        ''' </summary>
        Public ReadOnly Property Empresa_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Empresa_pi_W Is Nothing Then
                    _Empresa_pi_W = TearOff.Empresa_pi
                End If
                Return _Empresa_pi_W
            End Get
        End Property

        Public ReadOnly Property Item_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Item_pi_W Is Nothing Then
                    _Item_pi_W = TearOff.Item_pi
                End If
                Return _Item_pi_W
            End Get
        End Property

        Public ReadOnly Property Serv_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Serv_pi_W Is Nothing Then
                    _Serv_pi_W = TearOff.Serv_pi
                End If
                Return _Serv_pi_W
            End Get
        End Property

        Public ReadOnly Property Prod_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Prod_pi_W Is Nothing Then
                    _Prod_pi_W = TearOff.Prod_pi
                End If
                Return _Prod_pi_W
            End Get
        End Property

        Public ReadOnly Property Contrato_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Contrato_pi_W Is Nothing Then
                    _Contrato_pi_W = TearOff.Contrato_pi
                End If
                Return _Contrato_pi_W
            End Get
        End Property

        Public ReadOnly Property Obra_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Obra_pi_W Is Nothing Then
                    _Obra_pi_W = TearOff.Obra_pi
                End If
                Return _Obra_pi_W
            End Get
        End Property

        Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CodIns_pi_W Is Nothing Then
                    _CodIns_pi_W = TearOff.CodIns_pi
                End If
                Return _CodIns_pi_W
            End Get
        End Property

        Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _AtInat_pi_W Is Nothing Then
                    _AtInat_pi_W = TearOff.AtInat_pi
                End If
                Return _AtInat_pi_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsrAlt_pi_W Is Nothing Then
                    _UsrAlt_pi_W = TearOff.UsrAlt_pi
                End If
                Return _UsrAlt_pi_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DataAlt_pi_W Is Nothing Then
                    _DataAlt_pi_W = TearOff.DataAlt_pi
                End If
                Return _DataAlt_pi_W
            End Get
        End Property

        Public ReadOnly Property Num_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Num_pi_W Is Nothing Then
                    _Num_pi_W = TearOff.Num_pi
                End If
                Return _Num_pi_W
            End Get
        End Property

        Public ReadOnly Property Origem_pi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Origem_pi_W Is Nothing Then
                    _Origem_pi_W = TearOff.Origem_pi
                End If
                Return _Origem_pi_W
            End Get
        End Property

        ''' <summary>
        ''' Clears all twelve cached aggregate parameters and then flushes them from the Query, so
        ''' the next column read registers a fresh parameter instead of returning a removed one.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_pi_W = Nothing
        _Item_pi_W = Nothing
        _Serv_pi_W = Nothing
        _Prod_pi_W = Nothing
        _Contrato_pi_W = Nothing
        _Obra_pi_W = Nothing
        _CodIns_pi_W = Nothing
        _AtInat_pi_W = Nothing
        _UsrAlt_pi_W = Nothing
        _DataAlt_pi_W = Nothing
        _Num_pi_W = Nothing
        _Origem_pi_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

        End Sub

        #Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Uncached factory for aggregate parameters. Unlike the where tear-off, it adds to the
        ''' Query without passing the QuerySource.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Pairs the column name with a new Parameters object, registers it, and
                    ' returns it so the caller can configure the aggregate.
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_pi, Parameters.Empresa_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Item_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Item_pi, Parameters.Item_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Serv_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Serv_pi, Parameters.Serv_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Prod_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Prod_pi, Parameters.Prod_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Contrato_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Contrato_pi, Parameters.Contrato_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Obra_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_pi, Parameters.Obra_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodIns_pi, Parameters.CodIns_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_pi, Parameters.AtInat_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_pi, Parameters.UsrAlt_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_pi, Parameters.DataAlt_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Num_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_pi, Parameters.Num_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Origem_pi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Origem_pi, Parameters.Origem_pi)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
        #End Region

        ''' <summary>
        ''' Cached AggregateParameters, one per column. Each is reset to Nothing by
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Empresa_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Item_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Serv_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Prod_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Contrato_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Obra_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CodIns_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _AtInat_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsrAlt_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataAlt_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Num_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Origem_pi_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first read and reused for the lifetime of the entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

    ''' <summary>
    ''' QuerySource names the table used in LoadAll, LoadByPrimaryKey, the INSERT and DELETE text,
    ''' and every where registration, so changing it retargets all of them.
    ''' </summary>
    Public Sub New()
        MyBase.QuerySource = "PlanInsumo"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Loads every row of QuerySource with a text command and no parameters. A Nothing dictionary
    ''' is passed because the statement contains no markers.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row matching the seven key columns. Num_pi is not part of the key even
    ''' though it is the identity column.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodIns_pi As String, ByVal Contrato_pi As Int32, ByVal Empresa_pi As Int16, ByVal Item_pi As String, ByVal Obra_pi As String, ByVal Prod_pi As Int32, ByVal Serv_pi As String) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlclause As String = ""

        ' The key values are added in alphabetical column order, which is the same order used by
        ' GetPrimaryKeyFields and GetDeleteCommand. If the key changes, update all three together.
        parametros.Add(_PlanInsumo.Parameters.CodIns_pi, CodIns_pi)
        parametros.Add(_PlanInsumo.Parameters.Contrato_pi, Contrato_pi)
        parametros.Add(_PlanInsumo.Parameters.Empresa_pi, Empresa_pi)
        parametros.Add(_PlanInsumo.Parameters.Item_pi, Item_pi)
        parametros.Add(_PlanInsumo.Parameters.Obra_pi, Obra_pi)
        parametros.Add(_PlanInsumo.Parameters.Prod_pi, Prod_pi)
        parametros.Add(_PlanInsumo.Parameters.Serv_pi, Serv_pi)

        ' The parameter declaration text comes first, and the SELECT statement is appended after
        ' it.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(CType(parametros, System.Collections.IDictionary))
        ' sqlclause is still empty at this point. The primary-key condition returned by
        ' GetWherePrimaryKey enters the text only through the concatenation in the return
        ' statement.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlclause
        sqlclause = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & sqlclause, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Exposes the column-name constants as instance properties for COM clients. The constants in
    ''' ColumnNames are shared members of a class hidden from COM, so COM clients cannot reach them.
    ''' </summary>
    <ComClass()> Public Class PlanInsumoColumnNames

        Public ReadOnly Property Empresa_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.Empresa_pi
            End Get
        End Property

        Public ReadOnly Property Item_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.Item_pi
            End Get
        End Property

        Public ReadOnly Property Serv_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.Serv_pi
            End Get
        End Property

        Public ReadOnly Property Prod_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.Prod_pi
            End Get
        End Property

        Public ReadOnly Property Contrato_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.Contrato_pi
            End Get
        End Property

        Public ReadOnly Property Obra_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.Obra_pi
            End Get
        End Property

        Public ReadOnly Property CodIns_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.CodIns_pi
            End Get
        End Property

        Public ReadOnly Property AtInat_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.AtInat_pi
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.UsrAlt_pi
            End Get
        End Property

        Public ReadOnly Property DataAlt_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.DataAlt_pi
            End Get
        End Property

        Public ReadOnly Property Num_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.Num_pi
            End Get
        End Property

        Public ReadOnly Property Origem_pi() As String
            Get
                Return _PlanInsumo.ColumnNames.Origem_pi
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Hides the base member of the same name. The wrapper is created on first call and the same
    ''' instance is returned afterwards.
    ''' </summary>
    Public Shadows Function ColumnNamesCOM() As PlanInsumoColumnNames
        If Me.ColumnNamesCOMVar Is Nothing Then
           Me.ColumnNamesCOMVar = New PlanInsumoColumnNames
        End If
        Return Me.ColumnNamesCOMVar
    End Function

    Private ColumnNamesCOMVar As PlanInsumoColumnNames

    ''' <summary>
    ''' Empresa_pi is a smallint column and is exposed as Int16. It reads and writes the current row
    ''' through GetShort and SetShort, looked up by field slot and column name.
    ''' </summary>
    Public Overridable Property Empresa_pi() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pi, ColumnNames.Empresa_pi))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_pi, ColumnNames.Empresa_pi), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString. The VarChar sizes given in Parameters
    ''' limit what the database accepts.
    ''' </summary>
    Public Overridable Property Item_pi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_pi, ColumnNames.Item_pi))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_pi, ColumnNames.Item_pi), Value)
        End Set
    End Property

    Public Overridable Property Serv_pi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Serv_pi, ColumnNames.Serv_pi))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Serv_pi, ColumnNames.Serv_pi), Value)
        End Set
    End Property

    ''' <summary>
    ''' Prod_pi, Contrato_pi and Num_pi are int columns exposed as Int32 through GetInteger and
    ''' SetInteger.
    ''' </summary>
    Public Overridable Property Prod_pi() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_pi, ColumnNames.Prod_pi))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Prod_pi, ColumnNames.Prod_pi), Value)
        End Set
    End Property

    Public Overridable Property Contrato_pi() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_pi, ColumnNames.Contrato_pi))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_pi, ColumnNames.Contrato_pi), Value)
        End Set
    End Property

    Public Overridable Property Obra_pi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_pi, ColumnNames.Obra_pi))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_pi, ColumnNames.Obra_pi), Value)
        End Set
    End Property

    Public Overridable Property CodIns_pi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIns_pi, ColumnNames.CodIns_pi))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIns_pi, ColumnNames.CodIns_pi), Value)
        End Set
    End Property

    ''' <summary>
    ''' AtInat_pi and Origem_pi are tinyint columns exposed as Byte, so values outside 0 to 255
    ''' cannot be assigned.
    ''' </summary>
    Public Overridable Property AtInat_pi() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_pi, ColumnNames.AtInat_pi))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_pi, ColumnNames.AtInat_pi), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_pi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_pi, ColumnNames.UsrAlt_pi))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_pi, ColumnNames.UsrAlt_pi), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataAlt_pi is exposed as DateTime. ValidaDadosNotNull treats a midnight default value as
    ''' missing when data comes in through an info object.
    ''' </summary>
    Public Overridable Property DataAlt_pi() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_pi, ColumnNames.DataAlt_pi))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_pi, ColumnNames.DataAlt_pi), Value)
        End Set
    End Property

    Public Overridable Property Num_pi() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_pi, ColumnNames.Num_pi))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_pi, ColumnNames.Num_pi), Value)
        End Set
    End Property

    Public Overridable Property Origem_pi() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Origem_pi, ColumnNames.Origem_pi))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Origem_pi, ColumnNames.Origem_pi), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of Empresa_pi. A NULL column reads as String.Empty. Assigning String.Empty, or
    ''' Nothing (which VB string comparison treats as equal to it), stores NULL. Any other text is
    ''' converted by SetShortAsString and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Empresa_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pi, ColumnNames.Empresa_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_pi)
            Else
                Me.Empresa_pi = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns this means an empty string can never be stored. Assigning "" through
    ''' s_Item_pi writes NULL, not an empty value.
    ''' </summary>
    Public Overridable Property s_Item_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Item_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_pi, ColumnNames.Item_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Item_pi)
            Else
                Me.Item_pi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Serv_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_pi, ColumnNames.Serv_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Serv_pi)
            Else
                Me.Serv_pi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning "42" converts it through SetIntegerAsString and stores 42 through Prod_pi.
    ''' Assigning "" clears the column to NULL.
    ''' </summary>
    Public Overridable Property s_Prod_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Prod_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_pi, ColumnNames.Prod_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Prod_pi)
            Else
                Me.Prod_pi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contrato_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_pi, ColumnNames.Contrato_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Contrato_pi)
            Else
                Me.Contrato_pi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pi, ColumnNames.Obra_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_pi)
            Else
                Me.Obra_pi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodIns_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodIns_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_pi, ColumnNames.CodIns_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodIns_pi)
            Else
                Me.CodIns_pi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_pi, ColumnNames.AtInat_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_pi)
            Else
                Me.AtInat_pi = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_pi, ColumnNames.UsrAlt_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_pi)
            Else
                Me.UsrAlt_pi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString. An empty value sets DataAlt_pi to NULL instead
    ''' of being parsed.
    ''' </summary>
    Public Overridable Property s_DataAlt_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_pi, ColumnNames.DataAlt_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_pi)
            Else
                Me.DataAlt_pi = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pi, ColumnNames.Num_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_pi)
            Else
                Me.Num_pi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Origem_pi() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Origem_pi) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_pi, ColumnNames.Origem_pi))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Origem_pi)
            Else
                Me.Origem_pi = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Backing fields for the lazily created Where and Aggregate properties.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Builds a positional INSERT for every column except Num_pi, followed by a SELECT that returns
    ''' SCOPE_IDENTITY() into Num_pi's output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New UAUADODB.CommandClass
        Dim columns As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' All twelve parameters are appended, Num_pi last. The loop below adds a column and a ?
        ' marker for every parameter except Num_pi.
        Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            If p.Name <> _PlanInsumo.Parameters.Num_pi.Name Then
                columns.Append("[")
                ' Parameter names are the column name with an @ prefix, so removing the @ gives
                ' the bracketed column name. For example, @Obra_pi becomes [Obra_pi].
                columns.Append(p.Name.Replace("@", ""))
                columns.Append("],")
                values.Append("?,")
            End If
        Next

        Dim param As Parameter = New UAUADODB.ParameterClass()
        ' Num_pi stays in the collection as an output parameter. Because ? markers bind by
        ' position, its marker in the trailing SELECT lines up with it only while CreateParameters
        ' appends it last.
        cmd.Parameters(_PlanInsumo.Parameters.Num_pi.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) removes the trailing comma from both lists. For example,
        ' "[Empresa_pi],[Item_pi]," becomes "[Empresa_pi],[Item_pi]". The eleven value markers
        ' plus the final ? account for all twelve parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?"})
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same twelve parameters as the insert. The base GetSQLUpdate builds the statement
    ''' text from the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the seven key parameters are appended, in the same alphabetical order as
    ''' GetPrimaryKeyFields. The declaration prefix is built from them, and the WHERE text comes
    ''' from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim wereExclusao As StringBuilder = New StringBuilder()
        Dim cmd As Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_PlanInsumo.Parameters.CodIns_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Contrato_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Empresa_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Item_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Obra_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Prod_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Serv_pi)

        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd
    End Function


    ''' <summary>
    ''' The order here sets the positional order of the insert and update parameters. Num_pi must
    ''' stay last for the SCOPE_IDENTITY marker in GetInsertCommand to bind to it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Empresa_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Item_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Serv_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Prod_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Contrato_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Obra_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.CodIns_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.AtInat_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.UsrAlt_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.DataAlt_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Origem_pi)
        cmd.Parameters.Append(_PlanInsumo.Parameters.Num_pi)
    End Sub

    ''' <summary>
    ''' The seven columns that identify a row. LoadByPrimaryKey and GetDeleteCommand add their
    ''' parameters in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {_PlanInsumo.ColumnNames.CodIns_pi, _PlanInsumo.ColumnNames.Contrato_pi, _PlanInsumo.ColumnNames.Empresa_pi, _PlanInsumo.ColumnNames.Item_pi, _PlanInsumo.ColumnNames.Obra_pi, _PlanInsumo.ColumnNames.Prod_pi, _PlanInsumo.ColumnNames.Serv_pi}
    End Function

    ''' <summary>
    ''' Num_pi is the identity column. It is left out of the INSERT column list and read back as
    ''' output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return _PlanInsumo.ColumnNames.Num_pi
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' Index at or past RowCount moves RowCount - 1 steps from the first row, leaving
        ' the cursor on the last row. With 5 rows, Item(7) makes 4 MoveNext calls.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For itemp As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' An Index of 0 or less, including a negative one, leaves the cursor on the first row.
            If Index <= 0 Then
                Me.Rewind()
            Else
                ' Positive indexes are zero-based. For example, Item(2) rewinds and makes two
                ' MoveNext calls, ending on the third row.
                Me.Rewind()
                For itemp As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Created on first read and handed to the Query through SetJoins only then, so later reads
    ''' return the same registered proxy.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns Nothing for an alias that is not present. Otherwise it returns a new JoinClause
        ''' wrapper on every read, so the cached _J fields do not carry over between indexer calls.
        ''' The conditions themselves live in the shared JoinParameter.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
    ''' Adds ON conditions for joining PlanInsumo columns. The conditions are stored in the wrapped
    ''' JoinParameter and keyed by column.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties check the JoinParameter
        ''' first, so repeated reads return the existing condition instead of adding a duplicate.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The lookup key is the bare column name, which is also the first argument of
                    ' the condition created below.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pi) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        ' A new condition uses the Equal operand and names PlanInsumo as its
                        ' table. The remaining arguments are fixed as an empty string, False and
                        ' Nothing.
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_pi, Parameters.Empresa_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            Public ReadOnly Property Item_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Item_pi) Then
                        Return _clause.JoinConditions(ColumnNames.Item_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Item_pi, Parameters.Item_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            Public ReadOnly Property Serv_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Serv_pi) Then
                        Return _clause.JoinConditions(ColumnNames.Serv_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Serv_pi, Parameters.Serv_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            Public ReadOnly Property Prod_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_pi) Then
                        Return _clause.JoinConditions(ColumnNames.Prod_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Prod_pi, Parameters.Prod_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            Public ReadOnly Property Contrato_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_pi) Then
                        Return _clause.JoinConditions(ColumnNames.Contrato_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Contrato_pi, Parameters.Contrato_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            Public ReadOnly Property Obra_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_pi) Then
                        Return _clause.JoinConditions(ColumnNames.Obra_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Obra_pi, Parameters.Obra_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodIns_pi) Then
                        Return _clause.JoinConditions(ColumnNames.CodIns_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodIns_pi, Parameters.CodIns_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_pi) Then
                        Return _clause.JoinConditions(ColumnNames.AtInat_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_pi, Parameters.AtInat_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_pi) Then
                        Return _clause.JoinConditions(ColumnNames.UsrAlt_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlt_pi, Parameters.UsrAlt_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_pi) Then
                        Return _clause.JoinConditions(ColumnNames.DataAlt_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataAlt_pi, Parameters.DataAlt_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            Public ReadOnly Property Num_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_pi) Then
                        Return _clause.JoinConditions(ColumnNames.Num_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_pi, Parameters.Num_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            Public ReadOnly Property Origem_pi() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Origem_pi) Then
                        Return _clause.JoinConditions(ColumnNames.Origem_pi)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition
                        condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Origem_pi, Parameters.Origem_pi, "", WhereParameter.Operand.Equal, False, Nothing, "PlanInsumo")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The join whose condition dictionary these properties read and add to.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built on first read around the same JoinParameter, so conditions from TearOff and from
        ''' the cached properties end up in one dictionary.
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
        ''' Passes the column to the JoinParameter, which adds it to the result columns taken from
        ''' the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition on this join, including those cached in the _J fields,
        ''' and sets those fields back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_pi_J = Nothing
            Me._Item_pi_J = Nothing
            Me._Serv_pi_J = Nothing
            Me._Prod_pi_J = Nothing
            Me._Contrato_pi_J = Nothing
            Me._Obra_pi_J = Nothing
            Me._CodIns_pi_J = Nothing
            Me._AtInat_pi_J = Nothing
            Me._UsrAlt_pi_J = Nothing
            Me._DataAlt_pi_J = Nothing
            Me._Num_pi_J = Nothing
            Me._Origem_pi_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim MyColumn As String
            If FromJoinClause Is Nothing Then
                MyColumn = ColumnParameter.Name.Replace("@", "")
            Else
                MyColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' When the key already exists, the existing condition is returned and the Operand
            ' argument is ignored, so an existing condition cannot have its operand changed here.
            If Me._joinparameter.JoinConditions.ContainsKey(MyColumn) Then
                Return Me._joinparameter.JoinConditions(MyColumn)
            Else
                ' Unlike the column tear-offs, this passes Nothing instead of PlanInsumo as the
                ' final table argument.
                Dim condicao As New JoinCondition(MyColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condicao)
                Return condicao
            End If
        End Function

        ''' <summary>
        ''' The first read takes the condition from TearOff, which finds it in the dictionary or
        ''' creates it, and caches it. ClearJoinConditions resets the cache. The other column
        ''' properties below work the same way.
        ''' </summary>
        Public ReadOnly Property Empresa_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Empresa_pi_J Is Nothing Then
                    _Empresa_pi_J = TearOff.Empresa_pi
                End If
                Return _Empresa_pi_J
            End Get
        End Property

        Public ReadOnly Property Item_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Item_pi_J Is Nothing Then
                    _Item_pi_J = TearOff.Item_pi
                End If
                Return _Item_pi_J
            End Get
        End Property

        Public ReadOnly Property Serv_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Serv_pi_J Is Nothing Then
                    _Serv_pi_J = TearOff.Serv_pi
                End If
                Return _Serv_pi_J
            End Get
        End Property

        Public ReadOnly Property Prod_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Prod_pi_J Is Nothing Then
                    _Prod_pi_J = TearOff.Prod_pi
                End If
                Return _Prod_pi_J
            End Get
        End Property

        Public ReadOnly Property Contrato_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Contrato_pi_J Is Nothing Then
                    _Contrato_pi_J = TearOff.Contrato_pi
                End If
                Return _Contrato_pi_J
            End Get
        End Property

        Public ReadOnly Property Obra_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Obra_pi_J Is Nothing Then
                    _Obra_pi_J = TearOff.Obra_pi
                End If
                Return _Obra_pi_J
            End Get
        End Property

        Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodIns_pi_J Is Nothing Then
                    _CodIns_pi_J = TearOff.CodIns_pi
                End If
                Return _CodIns_pi_J
            End Get
        End Property

        Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AtInat_pi_J Is Nothing Then
                    _AtInat_pi_J = TearOff.AtInat_pi
                End If
                Return _AtInat_pi_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrAlt_pi_J Is Nothing Then
                    _UsrAlt_pi_J = TearOff.UsrAlt_pi
                End If
                Return _UsrAlt_pi_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataAlt_pi_J Is Nothing Then
                    _DataAlt_pi_J = TearOff.DataAlt_pi
                End If
                Return _DataAlt_pi_J
            End Get
        End Property

        Public ReadOnly Property Num_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Num_pi_J Is Nothing Then
                    _Num_pi_J = TearOff.Num_pi
                End If
                Return _Num_pi_J
            End Get
        End Property

        Public ReadOnly Property Origem_pi() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Origem_pi_J Is Nothing Then
                    _Origem_pi_J = TearOff.Origem_pi
                End If
                Return _Origem_pi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join conditions, one per column. They are valid only while the JoinParameter
        ''' dictionary still holds them, which is why ClearJoinConditions clears both.
        ''' </summary>
        Private _Empresa_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Item_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Serv_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Prod_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Contrato_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obra_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodIns_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AtInat_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrAlt_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataAlt_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Num_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Origem_pi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Runs the null checks. The catch rethrows unchanged, so ExceptionValoresInvalidos reaches the
    ''' caller as raised.
    ''' </summary>
    Private Sub ValidaDados(objPlanInsumoInfo As PlanInsumoInfo)
        Try
            Me.ValidaDadosNotNull(objPlanInsumoInfo)
        Catch
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(CodIns_pi As String, Contrato_pi As Int32, Empresa_pi As Int16, Item_pi As String, Obra_pi As String, Prod_pi As Int32, Serv_pi As String)
    End Sub

    ''' <summary>
    ''' Collects the names of all missing required fields before throwing once. For example, if
    ''' Item_pi and UsrAlt_pi are Nothing, the message fields are "Item_pi,UsrAlt_pi," with the
    ''' trailing comma kept. Empresa_pi, Prod_pi, Contrato_pi, AtInat_pi, Origem_pi and Num_pi are
    ''' not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objPlanInsumoInfo As PlanInsumoInfo)
        Dim campos As String = ""
        Try
            If (objPlanInsumoInfo.Item_pi Is Nothing) Then
                campos &= "Item_pi,"
            End If
            If (objPlanInsumoInfo.Serv_pi Is Nothing) Then
                campos &= "Serv_pi,"
            End If
            If (objPlanInsumoInfo.Obra_pi Is Nothing) Then
                campos &= "Obra_pi,"
            End If
            If (objPlanInsumoInfo.CodIns_pi Is Nothing) Then
                campos &= "CodIns_pi,"
            End If
            If (objPlanInsumoInfo.UsrAlt_pi Is Nothing) Then
                campos &= "UsrAlt_pi,"
            End If
            ' DataAlt_pi counts as missing when it equals the value CDate gives for the midnight
            ' literal, which covers a date that was never assigned.
            If (CDate(objPlanInsumoInfo.DataAlt_pi) = CDate("#12:00:00 AM#")) Then
                campos &= "DataAlt_pi,"
            End If

            If (campos <> "") Then
               Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch
             Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the loaded rows. After validation, if rows are present, FindByPrimaryKey
    ''' positions on a matching key. A new row is added only when nothing matches, and otherwise the
    ''' matching row is overwritten in place. An empty entity always gets a new row.
    ''' </summary>
    Public Overloads Sub AddNew(objPlanInsumoInfo As PlanInsumoInfo)
        Try
            ValidaDados(objPlanInsumoInfo)

            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPlanInsumoInfo)
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Ten columns are copied. Num_pi is not copied because it is the identity column, and
            ' Origem_pi is handled separately so that NULL is kept.
            Me.Empresa_pi = objPlanInsumoInfo.Empresa_pi
            Me.Item_pi = objPlanInsumoInfo.Item_pi
            Me.Serv_pi = objPlanInsumoInfo.Serv_pi
            Me.Prod_pi = objPlanInsumoInfo.Prod_pi
            Me.Contrato_pi = objPlanInsumoInfo.Contrato_pi
            Me.Obra_pi = objPlanInsumoInfo.Obra_pi
            Me.CodIns_pi = objPlanInsumoInfo.CodIns_pi
            Me.AtInat_pi = objPlanInsumoInfo.AtInat_pi
            Me.UsrAlt_pi = objPlanInsumoInfo.UsrAlt_pi
            Me.DataAlt_pi = objPlanInsumoInfo.DataAlt_pi

            ' A NULL Origem_pi on the info object is copied as NULL instead of reading its Byte
            ' property.
            If objPlanInsumoInfo.IsColumnNull(objPlanInsumoInfo.ColumnNames().Origem_pi) Then
                MyBase.SetColumnNull(objPlanInsumoInfo.ColumnNames().Origem_pi)
            Else
                Me.Origem_pi = objPlanInsumoInfo.Origem_pi
            End If
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, inserts through the base class, and returns the Num_pi held by the info object
    ''' once the base insert completes.
    ''' </summary>
    Public Function Insert(objPlanInsumoInfo As PlanInsumoInfo) As Integer
        Try
            ValidaDados(objPlanInsumoInfo)
            MyBase.Insert(objPlanInsumoInfo)
            Return objPlanInsumoInfo.Num_pi
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates required fields before the base update, so a missing field raises
    ''' ExceptionValoresInvalidos before the database is touched.
    ''' </summary>
    Public Sub Alter(objPlanInsumoInfo As PlanInsumoInfo)
        Try
            ValidaDados(objPlanInsumoInfo)
            MyBase.Alter(objPlanInsumoInfo)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the seven key columns and delegates to the overload
    ''' below. The other fields keep their defaults, and the delete does not use them.
    ''' </summary>
    Public Sub Delete(CodIns_pi As String, Contrato_pi As Int32, Empresa_pi As Int16, Item_pi As String, Obra_pi As String, Prod_pi As Int32, Serv_pi As String)
        Try
            ValidaDELETE(CodIns_pi, Contrato_pi, Empresa_pi, Item_pi, Obra_pi, Prod_pi, Serv_pi)

            Dim objPlanInsumo As PlanInsumoInfo = New PlanInsumoInfo()
            objPlanInsumo.CodIns_pi = CodIns_pi
            objPlanInsumo.Contrato_pi = Contrato_pi
            objPlanInsumo.Empresa_pi = Empresa_pi
            objPlanInsumo.Item_pi = Item_pi
            objPlanInsumo.Obra_pi = Obra_pi
            objPlanInsumo.Prod_pi = Prod_pi
            objPlanInsumo.Serv_pi = Serv_pi

            Delete(objPlanInsumo)
        Catch
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row from the database through the base class. If rows are loaded locally, it
    ''' also removes the matching row from the in-memory view.
    ''' </summary>
    Public Sub Delete(objPlanInsumoInfo As PlanInsumoInfo)
        Dim objPlanInsumo As PlanInsumo = New PlanInsumo()
        Try
            ValidaDELETE(objPlanInsumoInfo.CodIns_pi, objPlanInsumoInfo.Contrato_pi, objPlanInsumoInfo.Empresa_pi, objPlanInsumoInfo.Item_pi, objPlanInsumoInfo.Obra_pi, objPlanInsumoInfo.Prod_pi, objPlanInsumoInfo.Serv_pi)
            MyBase.Delete(objPlanInsumoInfo)
            If Me.RowCount <> 0 Then

                ' The cursor position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and restored afterwards, so the caller's view is unchanged except for
                ' the removed row.
                Me.ArmazenarPosicaoEFiltro()

                Dim planinsumo_aux As PlanInsumoInfo = New PlanInsumoInfo()
                planinsumo_aux.CodIns_pi = objPlanInsumoInfo.CodIns_pi
                planinsumo_aux.Contrato_pi = objPlanInsumoInfo.Contrato_pi
                planinsumo_aux.Empresa_pi = objPlanInsumoInfo.Empresa_pi
                planinsumo_aux.Item_pi = objPlanInsumoInfo.Item_pi
                planinsumo_aux.Obra_pi = objPlanInsumoInfo.Obra_pi
                planinsumo_aux.Prod_pi = objPlanInsumoInfo.Prod_pi
                planinsumo_aux.Serv_pi = objPlanInsumoInfo.Serv_pi
                FindByPrimaryKey(planinsumo_aux)
                If Me.DefaultView.EOF = False Then
                    ' Deleting only the current record and accepting the change drops the local
                    ' copy, so a later save will not try to delete it again.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()

            End If
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Unlike AddNew, this includes Num_pi.
    ''' </summary>
    Public Function GetInfoData() As PlanInsumoInfo
        Dim objPlanInsumoInfo As PlanInsumoInfo = New PlanInsumoInfo()

        ' Values are copied only when the cursor is at neither BOF nor EOF, that is, on
        ' a current row. Otherwise an info object with default values is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            objPlanInsumoInfo.Empresa_pi = Me.Empresa_pi
            objPlanInsumoInfo.Item_pi = Me.Item_pi
            objPlanInsumoInfo.Serv_pi = Me.Serv_pi
            objPlanInsumoInfo.Prod_pi = Me.Prod_pi
            objPlanInsumoInfo.Contrato_pi = Me.Contrato_pi
            objPlanInsumoInfo.Obra_pi = Me.Obra_pi
            objPlanInsumoInfo.CodIns_pi = Me.CodIns_pi
            objPlanInsumoInfo.AtInat_pi = Me.AtInat_pi
            objPlanInsumoInfo.UsrAlt_pi = Me.UsrAlt_pi
            objPlanInsumoInfo.DataAlt_pi = Me.DataAlt_pi
            objPlanInsumoInfo.Num_pi = Me.Num_pi

            ' A NULL Origem_pi leaves the info object's own default instead of reading the Byte
            ' getter.
            If Not Me.IsColumnNull(ColumnNames.Origem_pi) Then
                objPlanInsumoInfo.Origem_pi = Me.Origem_pi
            End If
        End If
        Return objPlanInsumoInfo

    End Function

#Region "Parameters"
    ''' <summary>
    ''' Factory for command parameters. Each property builds a new ADODB parameter on every read, so
    ''' each command gets its own instances. Names are @ plus the column name, with the SQL type and
    ''' size of the column (0 for fixed-size types).
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Empresa_pi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Empresa_pi, SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_pi As UAUADODB.Parameter
            Get
                ' Item_pi is VarChar(50). The other VarChar sizes follow: Serv_pi 10, Obra_pi 5,
                ' CodIns_pi 10, UsrAlt_pi 8.
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Item_pi, SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_pi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Serv_pi, SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_pi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Prod_pi, SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_pi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Contrato_pi, SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_pi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Obra_pi, SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodIns_pi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.CodIns_pi, SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_pi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.AtInat_pi, SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_pi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.UsrAlt_pi, SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_pi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.DataAlt_pi, SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Num_pi is built here as an ordinary input parameter. GetInsertCommand switches its
        ''' direction to output after appending it.
        ''' </summary>
        Public Shared ReadOnly Property Num_pi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Num_pi, SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_pi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Origem_pi, SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
    #End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Database column names. They are used for field lookup, query conditions, key lists and
    ''' parameter names, so each value must match the table exactly.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Empresa_pi As String = "Empresa_pi"
        Public Const Item_pi As String = "Item_pi"
        Public Const Serv_pi As String = "Serv_pi"
        Public Const Prod_pi As String = "Prod_pi"
        Public Const Contrato_pi As String = "Contrato_pi"
        Public Const Obra_pi As String = "Obra_pi"
        Public Const CodIns_pi As String = "CodIns_pi"
        Public Const AtInat_pi As String = "AtInat_pi"
        Public Const UsrAlt_pi As String = "UsrAlt_pi"
        Public Const DataAlt_pi As String = "DataAlt_pi"
        Public Const Num_pi As String = "Num_pi"
        Public Const Origem_pi As String = "Origem_pi"

    End Class
    #End Region

    ''' <summary>
    ''' Field slot container behind the fields member. There is one property per column, and each is
    ''' passed to GetField along with its column name.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_pi As UAUADODB.Field
        Public Property Item_pi As UAUADODB.Field
        Public Property Serv_pi As UAUADODB.Field
        Public Property Prod_pi As UAUADODB.Field
        Public Property Contrato_pi As UAUADODB.Field
        Public Property Obra_pi As UAUADODB.Field
        Public Property CodIns_pi As UAUADODB.Field
        Public Property AtInat_pi As UAUADODB.Field
        Public Property UsrAlt_pi As UAUADODB.Field
        Public Property DataAlt_pi As UAUADODB.Field
        Public Property Num_pi As UAUADODB.Field
        Public Property Origem_pi As UAUADODB.Field
    End Class
End Class

#End Region

#End If
