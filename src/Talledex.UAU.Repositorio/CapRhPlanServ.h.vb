' Supplies the filter and aggregate builders for the _CapRhPlanServ entity, with one property per
' column of its table. WhereClause and AggregateClause each keep the entity they were built with
' and reach its Query through it. A column property on either clause creates a parameter and
' registers it on that Query on first read, then hands back the same cached object on later reads.
' The nested TearOff classes keep no cache: they create and register a new parameter on every
' read. WhereClauseReset and AggregateClauseReset drop the cached parameters and flush the
' matching list on the Query, so the next read starts a fresh condition.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapRhPlanServ
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Filter builder for one entity. The entity's Where property creates a single instance of it
    ''' and passes Me. Each column property yields one cached WhereParameter until WhereClauseReset
    ''' is called. Reading the same property again returns that object and adds nothing, so a second
    ''' condition on one column has to come from TearOff.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Factory with no cache. Every property read builds a new equality WhereParameter for its
        ''' column and appends it to the entity's query, so reading the same property twice adds two
        ''' conditions. It reaches the entity through the private _entity field of the WhereClause
        ''' it was built with, which a nested class is allowed to read.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause. WhereClause.TearOff passes Me here, so every parameter
            ''' built by this instance lands on that clause's entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_RhServ() As WhereParameter
                Get
                    ' Pairs the column constant with a fresh parameter from Parameters, named
                    ' @Num_RhServ, and starts with the Equal operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_RhServ, Parameters.Num_RhServ, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading this property
                    ' changes the query. The condition is filed under the entity's QuerySource,
                    ' which the entity constructor sets to CapRhPlanServ.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFolha_RhServ() As WhereParameter
                Get
                    ' Same pattern for the Date column. Its parameter comes from
                    ' Parameters.MesFolha_RhServ, which is built as DateTime.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesFolha_RhServ, Parameters.MesFolha_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_RhServ() As WhereParameter
                Get
                    ' The Short column pairs with a SmallInt parameter, so the condition uses the
                    ' same width as the typed Empresa_RhServ property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_RhServ, Parameters.Empresa_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RhServ() As WhereParameter
                Get
                    ' Obra_RhServ takes a VarChar parameter of size 5 from Parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_RhServ, Parameters.Obra_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_RhServ() As WhereParameter
                Get
                    ' Item_RhServ takes a VarChar parameter of size 50.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_RhServ, Parameters.Item_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_RhServ() As WhereParameter
                Get
                    ' NumCapRH_RhServ follows the same pattern with an Int parameter. Each read
                    ' still adds its own entry to the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_RhServ, Parameters.NumCapRH_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesPl_RhServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesPl_RhServ, Parameters.MesPl_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_RhServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_RhServ, Parameters.Serv_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_RhServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_RhServ, Parameters.Prod_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_RhServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_RhServ, Parameters.Contrato_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_RhServ() As WhereParameter
                Get
                    ' Qtde_RhServ is the one column whose parameter is built from an ADODB
                    ' DataTypeEnum, adDouble with 18 and 6, instead of an SqlDbType and size.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_RhServ, Parameters.Qtde_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_RhServ() As WhereParameter
                Get
                    ' DataAlt_RhServ uses a DateTime parameter. As with the other columns, the
                    ' operand starts as Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_RhServ, Parameters.DataAlt_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_RhServ() As WhereParameter
                Get
                    ' UsrAlt_RhServ takes a VarChar parameter of size 8.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_RhServ, Parameters.UsrAlt_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMovF_RhServ() As WhereParameter
                Get
                    ' NumMovF_RhServ is the last column. It uses an Int parameter and, like every
                    ' tear-off here, registers on each read.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMovF_RhServ, Parameters.NumMovF_RhServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The WhereClause whose entity receives every parameter this tear-off builds. It is
            ''' set once, in the constructor.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Caching wrapper. The first read delegates to TearOff.Num_RhServ, which registers a
        ''' condition. Later reads return that same object and register nothing, so repeated use of
        ''' Where.Num_RhServ always refers to one condition.
        ''' </summary>
        Public ReadOnly Property Num_RhServ() As WhereParameter
            Get
                ' Nothing means the property was never read or was cleared by WhereClauseReset. In
                ' both cases a new parameter is created and registered.
                If _Num_RhServ_W Is Nothing Then
                    _Num_RhServ_W = TearOff.Num_RhServ
                End If
                Return _Num_RhServ_W
            End Get
        End Property

        Public ReadOnly Property MesFolha_RhServ() As WhereParameter
            Get
                If _MesFolha_RhServ_W Is Nothing Then
                    _MesFolha_RhServ_W = TearOff.MesFolha_RhServ
                End If
                Return _MesFolha_RhServ_W
            End Get
        End Property

        ''' <summary>
        ''' The Empresa_RhServ cache works the same way. Its one registered parameter is kept until
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_RhServ() As WhereParameter
            Get
                If _Empresa_RhServ_W Is Nothing Then
                    _Empresa_RhServ_W = TearOff.Empresa_RhServ
                End If
                Return _Empresa_RhServ_W
            End Get
        End Property

        Public ReadOnly Property Obra_RhServ() As WhereParameter
            Get
                If _Obra_RhServ_W Is Nothing Then
                    _Obra_RhServ_W = TearOff.Obra_RhServ
                End If
                Return _Obra_RhServ_W
            End Get
        End Property

        Public ReadOnly Property Item_RhServ() As WhereParameter
            Get
                If _Item_RhServ_W Is Nothing Then
                    _Item_RhServ_W = TearOff.Item_RhServ
                End If
                Return _Item_RhServ_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH_RhServ() As WhereParameter
            Get
                If _NumCapRH_RhServ_W Is Nothing Then
                    _NumCapRH_RhServ_W = TearOff.NumCapRH_RhServ
                End If
                Return _NumCapRH_RhServ_W
            End Get
        End Property

        ''' <summary>
        ''' For MesPl_RhServ, as for every column here, the cache field and the registered condition
        ''' are the same object.
        ''' </summary>
        Public ReadOnly Property MesPl_RhServ() As WhereParameter
            Get
                If _MesPl_RhServ_W Is Nothing Then
                    _MesPl_RhServ_W = TearOff.MesPl_RhServ
                End If
                Return _MesPl_RhServ_W
            End Get
        End Property

        Public ReadOnly Property Serv_RhServ() As WhereParameter
            Get
                If _Serv_RhServ_W Is Nothing Then
                    _Serv_RhServ_W = TearOff.Serv_RhServ
                End If
                Return _Serv_RhServ_W
            End Get
        End Property

        Public ReadOnly Property Prod_RhServ() As WhereParameter
            Get
                If _Prod_RhServ_W Is Nothing Then
                    _Prod_RhServ_W = TearOff.Prod_RhServ
                End If
                Return _Prod_RhServ_W
            End Get
        End Property

        Public ReadOnly Property Contrato_RhServ() As WhereParameter
            Get
                If _Contrato_RhServ_W Is Nothing Then
                    _Contrato_RhServ_W = TearOff.Contrato_RhServ
                End If
                Return _Contrato_RhServ_W
            End Get
        End Property

        ''' <summary>
        ''' Qtde_RhServ is cached like the others. A second numeric condition on this column has to
        ''' come from TearOff.Qtde_RhServ.
        ''' </summary>
        Public ReadOnly Property Qtde_RhServ() As WhereParameter
            Get
                If _Qtde_RhServ_W Is Nothing Then
                    _Qtde_RhServ_W = TearOff.Qtde_RhServ
                End If
                Return _Qtde_RhServ_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_RhServ() As WhereParameter
            Get
                If _DataAlt_RhServ_W Is Nothing Then
                    _DataAlt_RhServ_W = TearOff.DataAlt_RhServ
                End If
                Return _DataAlt_RhServ_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_RhServ() As WhereParameter
            Get
                If _UsrAlt_RhServ_W Is Nothing Then
                    _UsrAlt_RhServ_W = TearOff.UsrAlt_RhServ
                End If
                Return _UsrAlt_RhServ_W
            End Get
        End Property

        ''' <summary>
        ''' NumMovF_RhServ closes the list of cached properties. A column added to the table needs a
        ''' property here, a cache field, a tear-off property and a line in WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumMovF_RhServ() As WhereParameter
            Get
                If _NumMovF_RhServ_W Is Nothing Then
                    _NumMovF_RhServ_W = TearOff.NumMovF_RhServ
                End If
                Return _NumMovF_RhServ_W
            End Get
        End Property


        ''' <summary>
        ''' Returns the clause to its empty state. If the cache fields stayed set, later reads would
        ''' return the old objects without registering them again. FlushWhereParameters is therefore
        ''' called on the same Query the parameters were registered on, after all fourteen fields
        ''' are cleared.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_RhServ_W = Nothing
            _MesFolha_RhServ_W = Nothing
            _Empresa_RhServ_W = Nothing
            _Obra_RhServ_W = Nothing
            _Item_RhServ_W = Nothing
            _NumCapRH_RhServ_W = Nothing
            _MesPl_RhServ_W = Nothing
            _Serv_RhServ_W = Nothing
            _Prod_RhServ_W = Nothing
            _Contrato_RhServ_W = Nothing
            _Qtde_RhServ_W = Nothing
            _DataAlt_RhServ_W = Nothing
            _UsrAlt_RhServ_W = Nothing
            _NumMovF_RhServ_W = Nothing
            ' Uses the entity kept by the constructor, the same one the tear-off reaches through
            ' _clause._entity.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column. Each is filled lazily by the matching property and set back
        ''' to Nothing by WhereClauseReset.
        ''' </summary>
        Private _Num_RhServ_W As WhereParameter = Nothing
        Private _MesFolha_RhServ_W As WhereParameter = Nothing
        Private _Empresa_RhServ_W As WhereParameter = Nothing
        Private _Obra_RhServ_W As WhereParameter = Nothing
        Private _Item_RhServ_W As WhereParameter = Nothing
        Private _NumCapRH_RhServ_W As WhereParameter = Nothing
        Private _MesPl_RhServ_W As WhereParameter = Nothing
        Private _Serv_RhServ_W As WhereParameter = Nothing
        Private _Prod_RhServ_W As WhereParameter = Nothing
        Private _Contrato_RhServ_W As WhereParameter = Nothing
        Private _Qtde_RhServ_W As WhereParameter = Nothing
        Private _DataAlt_RhServ_W As WhereParameter = Nothing
        Private _UsrAlt_RhServ_W As WhereParameter = Nothing
        Private _NumMovF_RhServ_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity is kept for its Query and QuerySource. Nothing touches the Query until a
        ''' column property or WhereClauseReset is used.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on first read of TearOff and reused afterwards. The tear-off keeps only its
        ''' clause, so one instance serves all reads.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate builder with the same lazy-cache design as WhereClause, reached through the
    ''' entity's Aggregate property. Parameters go to AddAggregateParameter, which, unlike the where
    ''' path, receives no QuerySource and no operand.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity whose Query collects the aggregate parameters built by TearOff.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The first read registers one AggregateParameter for the column through TearOff. Later
        ''' reads return that same object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_RhServ() As AggregateParameter
            Get
                If _Num_RhServ_W Is Nothing Then
                    _Num_RhServ_W = TearOff.Num_RhServ
                End If
                Return _Num_RhServ_W
            End Get
        End Property

        Public ReadOnly Property MesFolha_RhServ() As AggregateParameter
            Get
                If _MesFolha_RhServ_W Is Nothing Then
                    _MesFolha_RhServ_W = TearOff.MesFolha_RhServ
                End If
                Return _MesFolha_RhServ_W
            End Get
        End Property

        Public ReadOnly Property Empresa_RhServ() As AggregateParameter
            Get
                If _Empresa_RhServ_W Is Nothing Then
                    _Empresa_RhServ_W = TearOff.Empresa_RhServ
                End If
                Return _Empresa_RhServ_W
            End Get
        End Property

        Public ReadOnly Property Obra_RhServ() As AggregateParameter
            Get
                If _Obra_RhServ_W Is Nothing Then
                    _Obra_RhServ_W = TearOff.Obra_RhServ
                End If
                Return _Obra_RhServ_W
            End Get
        End Property

        Public ReadOnly Property Item_RhServ() As AggregateParameter
            Get
                If _Item_RhServ_W Is Nothing Then
                    _Item_RhServ_W = TearOff.Item_RhServ
                End If
                Return _Item_RhServ_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH_RhServ() As AggregateParameter
            Get
                If _NumCapRH_RhServ_W Is Nothing Then
                    _NumCapRH_RhServ_W = TearOff.NumCapRH_RhServ
                End If
                Return _NumCapRH_RhServ_W
            End Get
        End Property

        Public ReadOnly Property MesPl_RhServ() As AggregateParameter
            Get
                If _MesPl_RhServ_W Is Nothing Then
                    _MesPl_RhServ_W = TearOff.MesPl_RhServ
                End If
                Return _MesPl_RhServ_W
            End Get
        End Property

        Public ReadOnly Property Serv_RhServ() As AggregateParameter
            Get
                If _Serv_RhServ_W Is Nothing Then
                    _Serv_RhServ_W = TearOff.Serv_RhServ
                End If
                Return _Serv_RhServ_W
            End Get
        End Property

        Public ReadOnly Property Prod_RhServ() As AggregateParameter
            Get
                If _Prod_RhServ_W Is Nothing Then
                    _Prod_RhServ_W = TearOff.Prod_RhServ
                End If
                Return _Prod_RhServ_W
            End Get
        End Property

        Public ReadOnly Property Contrato_RhServ() As AggregateParameter
            Get
                If _Contrato_RhServ_W Is Nothing Then
                    _Contrato_RhServ_W = TearOff.Contrato_RhServ
                End If
                Return _Contrato_RhServ_W
            End Get
        End Property

        ''' <summary>
        ''' Qtde_RhServ gets a cached aggregate entry like every other column, built from its
        ''' adDouble parameter.
        ''' </summary>
        Public ReadOnly Property Qtde_RhServ() As AggregateParameter
            Get
                If _Qtde_RhServ_W Is Nothing Then
                    _Qtde_RhServ_W = TearOff.Qtde_RhServ
                End If
                Return _Qtde_RhServ_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_RhServ() As AggregateParameter
            Get
                If _DataAlt_RhServ_W Is Nothing Then
                    _DataAlt_RhServ_W = TearOff.DataAlt_RhServ
                End If
                Return _DataAlt_RhServ_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_RhServ() As AggregateParameter
            Get
                If _UsrAlt_RhServ_W Is Nothing Then
                    _UsrAlt_RhServ_W = TearOff.UsrAlt_RhServ
                End If
                Return _UsrAlt_RhServ_W
            End Get
        End Property

        Public ReadOnly Property NumMovF_RhServ() As AggregateParameter
            Get
                If _NumMovF_RhServ_W Is Nothing Then
                    _NumMovF_RhServ_W = TearOff.NumMovF_RhServ
                End If
                Return _NumMovF_RhServ_W
            End Get
        End Property


        ''' <summary>
        ''' The cache fields reuse the _W suffix of the where clause but hold AggregateParameter
        ''' objects. Each is filled lazily and cleared by AggregateClauseReset.
        ''' </summary>
        Private _Num_RhServ_W As AggregateParameter = Nothing
        Private _MesFolha_RhServ_W As AggregateParameter = Nothing
        Private _Empresa_RhServ_W As AggregateParameter = Nothing
        Private _Obra_RhServ_W As AggregateParameter = Nothing
        Private _Item_RhServ_W As AggregateParameter = Nothing
        Private _NumCapRH_RhServ_W As AggregateParameter = Nothing
        Private _MesPl_RhServ_W As AggregateParameter = Nothing
        Private _Serv_RhServ_W As AggregateParameter = Nothing
        Private _Prod_RhServ_W As AggregateParameter = Nothing
        Private _Contrato_RhServ_W As AggregateParameter = Nothing
        Private _Qtde_RhServ_W As AggregateParameter = Nothing
        Private _DataAlt_RhServ_W As AggregateParameter = Nothing
        Private _UsrAlt_RhServ_W As AggregateParameter = Nothing
        Private _NumMovF_RhServ_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears every cached aggregate parameter, then flushes the aggregate list on the entity
        ''' Query. Where conditions are left untouched; they have their own reset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_RhServ_W = Nothing
            _MesFolha_RhServ_W = Nothing
            _Empresa_RhServ_W = Nothing
            _Obra_RhServ_W = Nothing
            _Item_RhServ_W = Nothing
            _NumCapRH_RhServ_W = Nothing
            _MesPl_RhServ_W = Nothing
            _Serv_RhServ_W = Nothing
            _Prod_RhServ_W = Nothing
            _Contrato_RhServ_W = Nothing
            _Qtde_RhServ_W = Nothing
            _DataAlt_RhServ_W = Nothing
            _UsrAlt_RhServ_W = Nothing
            _NumMovF_RhServ_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

#Region "AggregateParameter TearOff's"
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Created once per AggregateClause and passed Me, so its parameters reach this clause's
        ''' entity.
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
        ''' Factory with no cache. Each read builds an AggregateParameter from the column constant
        ''' and its Parameters entry and appends it to the entity's Query, so two reads give two
        ''' aggregate entries for the column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_RhServ() As AggregateParameter
                Get
                    ' The local is named where but holds an aggregate parameter. It carries only
                    ' the column name and the ADODB parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_RhServ, Parameters.Num_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFolha_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesFolha_RhServ, Parameters.MesFolha_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_RhServ, Parameters.Empresa_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_RhServ, Parameters.Obra_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_RhServ, Parameters.Item_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_RhServ, Parameters.NumCapRH_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesPl_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesPl_RhServ, Parameters.MesPl_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_RhServ, Parameters.Serv_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_RhServ, Parameters.Prod_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_RhServ, Parameters.Contrato_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_RhServ, Parameters.Qtde_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_RhServ, Parameters.DataAlt_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_RhServ, Parameters.UsrAlt_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMovF_RhServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMovF_RhServ, Parameters.NumMovF_RhServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The AggregateClause whose private _entity supplies the Query for every parameter
            ''' built here.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

    End Class
#End Region

End Class
