' Maps rows of the ItensVendaHist table onto a recordset entity inherited from SqlClientEntity.
' Each of the fourteen columns is exposed as a typed property and as a string property, and the
' load, insert, update and delete commands are all built from one set of per-column parameters.
' Query helpers reached through Where, Aggregate and Joins create parameter or condition objects,
' register them on the inherited Query, and cache them so that repeated reads do not register
' twice. The matching reset methods must therefore clear both the cache and Query. Info-based
' methods validate an ItensVendaHistInfo, then copy it into or out of the current row, using the
' six key columns to find existing rows.
Imports Talledex.UAU.DAL

''' <summary>
''' MustInherit, so only a derived class is ever instantiated. Every member below works on the
''' recordset, Query and QuerySource it inherits rather than on state of its own, apart from the
''' lazily created clause objects and the fields slots.
''' </summary>
Public MustInherit Class _ItensVendaHist
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for this entity's Query. Each named property hands out one
    ''' WhereParameter per column and keeps returning it until WhereClauseReset. TearOff exposes the
    ''' uncached builders, which register a fresh parameter on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        ''' <summary>
        ''' Keeps the owning entity. Every parameter built through this clause is added to that
        ''' entity's Query together with its QuerySource, so a clause only ever filters the entity
        ''' passed here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and kept for the life of the clause. WhereClauseReset does not
        ''' drop it, because the tear-off holds no parameters of its own, only the link back to this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Uncached builders: each property read creates a new WhereParameter for one column and
        ''' registers it at once, so reading the same property twice adds two filters on that column
        ''' to the Query. The cached properties of WhereClause call into these once per reset.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Pairs the column name from ColumnNames with the typed parameter from Parameters and
            ''' starts with the Equal operand. Every property in this class follows this same
            ''' three-step shape and differs only in the column.
            ''' </summary>
            Public ReadOnly Property Empresa_Itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Itvh, Parameters.Empresa_Itvh, WhereParameter.Operand.Equal)
                    ' Registration is a side effect of the getter, so merely reading the property
                    ' puts the filter into the Query. No separate add call exists for callers to
                    ' make or forget.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Itvh, Parameters.Obra_Itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_Itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_Itvh, Parameters.NumVend_Itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_Itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_Itvh, Parameters.NumVhist_Itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProdPsc_itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProdPsc_itvh, Parameters.NumProdPsc_itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPerson_Itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPerson_Itvh, Parameters.CodPerson_Itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValProd_Itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValProd_Itvh, Parameters.ValProd_Itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeProd_Itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeProd_Itvh, Parameters.QtdeProd_Itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_Itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_Itvh, Parameters.Contrato_Itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_Itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_Itvh, Parameters.Item_Itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValComissaoDir_Itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValComissaoDir_Itvh, Parameters.ValComissaoDir_Itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentComissao_itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentComissao_itvh, Parameters.PorcentComissao_itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentItem_itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentItem_itvh, Parameters.PorcentItem_itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UnicoItemDimob_itvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UnicoItemDimob_itvh, Parameters.UnicoItemDimob_itvh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference used to reach the entity's Query and QuerySource; set once by the
            ''' constructor and never changed.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Fetches the parameter through TearOff on first read and caches it, so reading
        ''' Where.Empresa_Itvh several times configures one filter instead of adding a new one each
        ''' time. The other cached properties below repeat this pattern for their own columns.
        ''' </summary>
        Public ReadOnly Property Empresa_Itvh() As WhereParameter 
            Get
                If _Empresa_Itvh_W Is Nothing Then
                    _Empresa_Itvh_W = TearOff.Empresa_Itvh
                End If
                Return _Empresa_Itvh_W
            End Get
        End Property

        Public ReadOnly Property Obra_Itvh() As WhereParameter 
            Get
                If _Obra_Itvh_W Is Nothing Then
                    _Obra_Itvh_W = TearOff.Obra_Itvh
                End If
                Return _Obra_Itvh_W
            End Get
        End Property

        Public ReadOnly Property NumVend_Itvh() As WhereParameter 
            Get
                If _NumVend_Itvh_W Is Nothing Then
                    _NumVend_Itvh_W = TearOff.NumVend_Itvh
                End If
                Return _NumVend_Itvh_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_Itvh() As WhereParameter 
            Get
                If _NumVhist_Itvh_W Is Nothing Then
                    _NumVhist_Itvh_W = TearOff.NumVhist_Itvh
                End If
                Return _NumVhist_Itvh_W
            End Get
        End Property

        Public ReadOnly Property NumProdPsc_itvh() As WhereParameter 
            Get
                If _NumProdPsc_itvh_W Is Nothing Then
                    _NumProdPsc_itvh_W = TearOff.NumProdPsc_itvh
                End If
                Return _NumProdPsc_itvh_W
            End Get
        End Property

        Public ReadOnly Property CodPerson_Itvh() As WhereParameter 
            Get
                If _CodPerson_Itvh_W Is Nothing Then
                    _CodPerson_Itvh_W = TearOff.CodPerson_Itvh
                End If
                Return _CodPerson_Itvh_W
            End Get
        End Property

        Public ReadOnly Property ValProd_Itvh() As WhereParameter 
            Get
                If _ValProd_Itvh_W Is Nothing Then
                    _ValProd_Itvh_W = TearOff.ValProd_Itvh
                End If
                Return _ValProd_Itvh_W
            End Get
        End Property

        Public ReadOnly Property QtdeProd_Itvh() As WhereParameter 
            Get
                If _QtdeProd_Itvh_W Is Nothing Then
                    _QtdeProd_Itvh_W = TearOff.QtdeProd_Itvh
                End If
                Return _QtdeProd_Itvh_W
            End Get
        End Property

        Public ReadOnly Property Contrato_Itvh() As WhereParameter 
            Get
                If _Contrato_Itvh_W Is Nothing Then
                    _Contrato_Itvh_W = TearOff.Contrato_Itvh
                End If
                Return _Contrato_Itvh_W
            End Get
        End Property

        Public ReadOnly Property Item_Itvh() As WhereParameter 
            Get
                If _Item_Itvh_W Is Nothing Then
                    _Item_Itvh_W = TearOff.Item_Itvh
                End If
                Return _Item_Itvh_W
            End Get
        End Property

        Public ReadOnly Property ValComissaoDir_Itvh() As WhereParameter 
            Get
                If _ValComissaoDir_Itvh_W Is Nothing Then
                    _ValComissaoDir_Itvh_W = TearOff.ValComissaoDir_Itvh
                End If
                Return _ValComissaoDir_Itvh_W
            End Get
        End Property

        Public ReadOnly Property PorcentComissao_itvh() As WhereParameter 
            Get
                If _PorcentComissao_itvh_W Is Nothing Then
                    _PorcentComissao_itvh_W = TearOff.PorcentComissao_itvh
                End If
                Return _PorcentComissao_itvh_W
            End Get
        End Property

        Public ReadOnly Property PorcentItem_itvh() As WhereParameter 
            Get
                If _PorcentItem_itvh_W Is Nothing Then
                    _PorcentItem_itvh_W = TearOff.PorcentItem_itvh
                End If
                Return _PorcentItem_itvh_W
            End Get
        End Property

        Public ReadOnly Property UnicoItemDimob_itvh() As WhereParameter 
            Get
                If _UnicoItemDimob_itvh_W Is Nothing Then
                    _UnicoItemDimob_itvh_W = TearOff.UnicoItemDimob_itvh
                End If
                Return _UnicoItemDimob_itvh_W
            End Get
        End Property

        ''' <summary>
        ''' Starts a fresh filter set by forgetting every cached parameter and then flushing the
        ''' where parameters held by Query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_Itvh_W = Nothing
            _Obra_Itvh_W = Nothing
            _NumVend_Itvh_W = Nothing
            _NumVhist_Itvh_W = Nothing
            _NumProdPsc_itvh_W = Nothing
            _CodPerson_Itvh_W = Nothing
            _ValProd_Itvh_W = Nothing
            _QtdeProd_Itvh_W = Nothing
            _Contrato_Itvh_W = Nothing
            _Item_Itvh_W = Nothing
            _ValComissaoDir_Itvh_W = Nothing
            _PorcentComissao_itvh_W = Nothing
            _PorcentItem_itvh_W = Nothing
            _UnicoItemDimob_itvh_W = Nothing
            ' Both halves are needed. Flushing alone would leave the cached fields set, so the
            ' next property read would return a parameter Query no longer holds and would not
            ' register it again. Clearing the cache alone would leave the old filters in Query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column. Nothing means the cached property for that column has not
        ''' been read since construction or the last WhereClauseReset.
        ''' </summary>
        Private _Empresa_Itvh_W As WhereParameter = Nothing 
        Private _Obra_Itvh_W As WhereParameter = Nothing 
        Private _NumVend_Itvh_W As WhereParameter = Nothing 
        Private _NumVhist_Itvh_W As WhereParameter = Nothing 
        Private _NumProdPsc_itvh_W As WhereParameter = Nothing 
        Private _CodPerson_Itvh_W As WhereParameter = Nothing 
        Private _ValProd_Itvh_W As WhereParameter = Nothing 
        Private _QtdeProd_Itvh_W As WhereParameter = Nothing 
        Private _Contrato_Itvh_W As WhereParameter = Nothing 
        Private _Item_Itvh_W As WhereParameter = Nothing 
        Private _ValComissaoDir_Itvh_W As WhereParameter = Nothing 
        Private _PorcentComissao_itvh_W As WhereParameter = Nothing 
        Private _PorcentItem_itvh_W As WhereParameter = Nothing 
        Private _UnicoItemDimob_itvh_W As WhereParameter = Nothing 

        ''' <summary>
        ''' Entity whose Query receives the filters. _tearOff below is created on demand by the
        ''' TearOff property.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region 	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Counterpart of WhereClause for aggregate columns: the cached properties hand out one
    ''' AggregateParameter per column until AggregateClauseReset, and TearOff registers a new one on
    ''' every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause
    
        ''' <summary>
        ''' Keeps the owning entity, so every registered aggregate lands in that entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once on first read; it holds only the back reference to this clause, so the
        ''' reset does not need to touch it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property here builds an AggregateParameter from the column name and its typed
        ''' parameter and adds it to Query on every read, so two reads of the same property register
        ''' two aggregates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_Itvh() As AggregateParameter
                Get
                    ' Unlike the where builders, the aggregate is added without QuerySource, and
                    ' its constructor receives only the column name and the parameter, with no
                    ' operand.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Itvh, Parameters.Empresa_Itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Itvh, Parameters.Obra_Itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_Itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_Itvh, Parameters.NumVend_Itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_Itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_Itvh, Parameters.NumVhist_Itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProdPsc_itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProdPsc_itvh, Parameters.NumProdPsc_itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPerson_Itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPerson_Itvh, Parameters.CodPerson_Itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValProd_Itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValProd_Itvh, Parameters.ValProd_Itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeProd_Itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeProd_Itvh, Parameters.QtdeProd_Itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_Itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_Itvh, Parameters.Contrato_Itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_Itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_Itvh, Parameters.Item_Itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValComissaoDir_Itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValComissaoDir_Itvh, Parameters.ValComissaoDir_Itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentComissao_itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentComissao_itvh, Parameters.PorcentComissao_itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentItem_itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentItem_itvh, Parameters.PorcentItem_itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UnicoItemDimob_itvh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnicoItemDimob_itvh, Parameters.UnicoItemDimob_itvh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Cached access: the first read goes through TearOff and registers the aggregate, and
        ''' later reads return the stored object without touching Query. The remaining properties
        ''' follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_Itvh() As AggregateParameter 
            Get
                If _Empresa_Itvh_W Is Nothing Then
                    _Empresa_Itvh_W = TearOff.Empresa_Itvh
                End If
                Return _Empresa_Itvh_W
            End Get
        End Property

        Public ReadOnly Property Obra_Itvh() As AggregateParameter 
            Get
                If _Obra_Itvh_W Is Nothing Then
                    _Obra_Itvh_W = TearOff.Obra_Itvh
                End If
                Return _Obra_Itvh_W
            End Get
        End Property

        Public ReadOnly Property NumVend_Itvh() As AggregateParameter 
            Get
                If _NumVend_Itvh_W Is Nothing Then
                    _NumVend_Itvh_W = TearOff.NumVend_Itvh
                End If
                Return _NumVend_Itvh_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_Itvh() As AggregateParameter 
            Get
                If _NumVhist_Itvh_W Is Nothing Then
                    _NumVhist_Itvh_W = TearOff.NumVhist_Itvh
                End If
                Return _NumVhist_Itvh_W
            End Get
        End Property

        Public ReadOnly Property NumProdPsc_itvh() As AggregateParameter 
            Get
                If _NumProdPsc_itvh_W Is Nothing Then
                    _NumProdPsc_itvh_W = TearOff.NumProdPsc_itvh
                End If
                Return _NumProdPsc_itvh_W
            End Get
        End Property

        Public ReadOnly Property CodPerson_Itvh() As AggregateParameter 
            Get
                If _CodPerson_Itvh_W Is Nothing Then
                    _CodPerson_Itvh_W = TearOff.CodPerson_Itvh
                End If
                Return _CodPerson_Itvh_W
            End Get
        End Property

        Public ReadOnly Property ValProd_Itvh() As AggregateParameter 
            Get
                If _ValProd_Itvh_W Is Nothing Then
                    _ValProd_Itvh_W = TearOff.ValProd_Itvh
                End If
                Return _ValProd_Itvh_W
            End Get
        End Property

        Public ReadOnly Property QtdeProd_Itvh() As AggregateParameter 
            Get
                If _QtdeProd_Itvh_W Is Nothing Then
                    _QtdeProd_Itvh_W = TearOff.QtdeProd_Itvh
                End If
                Return _QtdeProd_Itvh_W
            End Get
        End Property

        Public ReadOnly Property Contrato_Itvh() As AggregateParameter 
            Get
                If _Contrato_Itvh_W Is Nothing Then
                    _Contrato_Itvh_W = TearOff.Contrato_Itvh
                End If
                Return _Contrato_Itvh_W
            End Get
        End Property

        Public ReadOnly Property Item_Itvh() As AggregateParameter 
            Get
                If _Item_Itvh_W Is Nothing Then
                    _Item_Itvh_W = TearOff.Item_Itvh
                End If
                Return _Item_Itvh_W
            End Get
        End Property

        Public ReadOnly Property ValComissaoDir_Itvh() As AggregateParameter 
            Get
                If _ValComissaoDir_Itvh_W Is Nothing Then
                    _ValComissaoDir_Itvh_W = TearOff.ValComissaoDir_Itvh
                End If
                Return _ValComissaoDir_Itvh_W
            End Get
        End Property

        Public ReadOnly Property PorcentComissao_itvh() As AggregateParameter 
            Get
                If _PorcentComissao_itvh_W Is Nothing Then
                    _PorcentComissao_itvh_W = TearOff.PorcentComissao_itvh
                End If
                Return _PorcentComissao_itvh_W
            End Get
        End Property

        Public ReadOnly Property PorcentItem_itvh() As AggregateParameter 
            Get
                If _PorcentItem_itvh_W Is Nothing Then
                    _PorcentItem_itvh_W = TearOff.PorcentItem_itvh
                End If
                Return _PorcentItem_itvh_W
            End Get
        End Property

        Public ReadOnly Property UnicoItemDimob_itvh() As AggregateParameter 
            Get
                If _UnicoItemDimob_itvh_W Is Nothing Then
                    _UnicoItemDimob_itvh_W = TearOff.UnicoItemDimob_itvh
                End If
                Return _UnicoItemDimob_itvh_W
            End Get
        End Property


        ''' <summary>
        ''' Clears every cached aggregate and then flushes the aggregate list held by Query. As with
        ''' WhereClauseReset, a stale cache would hand back objects that Query has dropped.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_Itvh_W = Nothing
        _Obra_Itvh_W = Nothing
        _NumVend_Itvh_W = Nothing
        _NumVhist_Itvh_W = Nothing
        _NumProdPsc_itvh_W = Nothing
        _CodPerson_Itvh_W = Nothing
        _ValProd_Itvh_W = Nothing
        _QtdeProd_Itvh_W = Nothing
        _Contrato_Itvh_W = Nothing
        _Item_Itvh_W = Nothing
        _ValComissaoDir_Itvh_W = Nothing
        _PorcentComissao_itvh_W = Nothing
        _PorcentItem_itvh_W = Nothing
        _UnicoItemDimob_itvh_W = Nothing
        	
            ' Runs after the cache is cleared. Without it, earlier aggregates would stay in Query
            ' while the properties registered new ones beside them.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Cache slots, one per column; each stays Nothing until its property is first read after
        ''' construction or reset.
        ''' </summary>
        Private _Empresa_Itvh_W As AggregateParameter = Nothing
        Private _Obra_Itvh_W As AggregateParameter = Nothing
        Private _NumVend_Itvh_W As AggregateParameter = Nothing
        Private _NumVhist_Itvh_W As AggregateParameter = Nothing
        Private _NumProdPsc_itvh_W As AggregateParameter = Nothing
        Private _CodPerson_Itvh_W As AggregateParameter = Nothing
        Private _ValProd_Itvh_W As AggregateParameter = Nothing
        Private _QtdeProd_Itvh_W As AggregateParameter = Nothing
        Private _Contrato_Itvh_W As AggregateParameter = Nothing
        Private _Item_Itvh_W As AggregateParameter = Nothing
        Private _ValComissaoDir_Itvh_W As AggregateParameter = Nothing
        Private _PorcentComissao_itvh_W As AggregateParameter = Nothing
        Private _PorcentItem_itvh_W As AggregateParameter = Nothing
        Private _UnicoItemDimob_itvh_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Entity whose Query receives the aggregates; the tear-off below is created on demand.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "Constructors"

    ''' <summary>
    ''' QuerySource serves as the table name in every SQL text built below (LoadAll,
    ''' LoadByPrimaryKey, insert and delete). It is also the source passed with each where
    ''' parameter, so changing it retargets all of them at once.
    ''' </summary>
    Public Sub New()
    Me.QuerySource = "ItensVendaHist"
    End Sub

#End Region

#Region "Load Methods"

    ''' <summary>
    ''' Adds a blank row through the base class and sets no defaults here. The Info overload further
    ''' down fills the columns after a similar call.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()


    End Sub

    ''' <summary>
    ''' Loads every row with no parameters and returns the base result. The table name goes into
    ''' this text without brackets, unlike LoadByPrimaryKey and the command builders, which wrap it
    ''' in brackets.
    ''' </summary>
    public Function LoadAll() As Boolean
    dim parms As System.Collections.Specialized.ListDictionary = Nothing
    return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching the six key columns. The arguments arrive in the alphabetical order
    ''' of GetPrimaryKeyFields, but they are added to the parameter list in column order, the same
    ''' order GetDeleteCommand appends them in.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(CodPerson_Itvh as Int32, Empresa_Itvh as Int16, NumProdPsc_itvh as Int32, NumVend_Itvh as Int32, NumVhist_Itvh as Int32, Obra_Itvh as String) As Boolean


        ' ListDictionary keeps insertion order, so the parameters below are enumerated in the
        ' order they are added. Each key is the parameter object from Parameters, and each value
        ' is the argument to bind to it.
        Dim parms As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim extraWhere As String = ""
    ' Key order here matches the order of the key columns in CreateParameters: Empresa_Itvh first,
    ' CodPerson_Itvh last.
    parms.Add(Parameters.Empresa_Itvh,Empresa_Itvh)
    parms.Add(Parameters.Obra_Itvh,Obra_Itvh)
    parms.Add(Parameters.NumVend_Itvh,NumVend_Itvh)
    parms.Add(Parameters.NumVhist_Itvh,NumVhist_Itvh)
    parms.Add(Parameters.NumProdPsc_itvh,NumProdPsc_itvh)
    parms.Add(Parameters.CodPerson_Itvh,CodPerson_Itvh)

        ' The SQL text starts with whatever CriaDeclaracaoParametros returns for these parameters,
        ' and the SELECT is appended after it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' extraWhere is still empty at this point, so this line leaves the text ending in 'WHERE
        ' '. The key condition is attached only when the final text is assembled on the return
        ' line.
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + extraWhere
        ' GetWherePrimaryKey supplies the condition. With QuerySource 'ItensVendaHist', the final
        ' string is the declaration text, then SELECT * FROM [ItensVendaHist] WHERE, followed by
        ' this condition.
        extraWhere = Me.GetWherePrimaryKey()

        
        ' Returns the Boolean from the base LoadFromSql. The command type is plain text, so the
        ' string built above is sent as is rather than treated as a procedure name.
        Return MyBase.LoadFromSql(sql + extraWhere, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Column-name constants shared by the where, aggregate and join builders, the string
    ''' properties and GetField. Each value equals the parameter name in Parameters without its
    ''' leading '@', which is what lets the join code match the two.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Empresa_Itvh As String = "Empresa_Itvh"
        Public Const Obra_Itvh As String = "Obra_Itvh"
        Public Const NumVend_Itvh As String = "NumVend_Itvh"
        Public Const NumVhist_Itvh As String = "NumVhist_Itvh"
        Public Const NumProdPsc_itvh As String = "NumProdPsc_itvh"
        Public Const CodPerson_Itvh As String = "CodPerson_Itvh"
        Public Const ValProd_Itvh As String = "ValProd_Itvh"
        Public Const QtdeProd_Itvh As String = "QtdeProd_Itvh"
        Public Const Contrato_Itvh As String = "Contrato_Itvh"
        Public Const Item_Itvh As String = "Item_Itvh"
        Public Const ValComissaoDir_Itvh As String = "ValComissaoDir_Itvh"
        Public Const PorcentComissao_itvh As String = "PorcentComissao_itvh"
        Public Const PorcentItem_itvh As String = "PorcentItem_itvh"
        Public Const UnicoItemDimob_itvh As String = "UnicoItemDimob_itvh"

    End Class


#End Region	

#Region "Properties"
''' <summary>
''' Returns one ItensVendaHistColumnNames per entity, created on the first call. It gives COM
''' clients the same names that the ComVisible(False) ColumnNames constants give .NET callers.
''' </summary>
Public Function ColumnNamesCOM() AS ItensVendaHistColumnNames
        If _columnNamesCOM is Nothing Then
            _columnNamesCOM = new ItensVendaHistColumnNames()
        End If

        Return _columnNamesCOM
        
       
    End Function
    Private _columnNamesCOM As ItensVendaHistColumnNames

    ''' <summary>
    ''' Typed accessors. Each getter and setter passes GetField both the column's slot in the
    ''' private fields object and its column name, then converts with the matching base Get or Set
    ''' method. Empresa_Itvh uses the Short pair because its parameter is a SmallInt.
    ''' </summary>
    Public Overridable Property Empresa_Itvh() As System.Int16

        Get
            ' fields.Empresa_Itvh starts as Nothing in a new MyFields, so the column name is the
            ' other input GetField receives for locating the column.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Itvh, ColumnNames.Empresa_Itvh))
        End Get

        Set

            MyBase.SetShort(MyBase.GetField(fields.Empresa_Itvh, ColumnNames.Empresa_Itvh), value) 
        End Set

    End Property


    ''' <summary>
    ''' String column whose parameter is a VarChar of size 5; reads and writes go through GetString
    ''' and SetString.
    ''' </summary>
    Public Overridable Property Obra_Itvh() As System.String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_Itvh, ColumnNames.Obra_Itvh))
        End Get

        Set

            MyBase.SetString(MyBase.GetField(fields.Obra_Itvh, ColumnNames.Obra_Itvh), value) 
        End Set

    End Property


    ''' <summary>
    ''' Int32 column, read and written through the Integer pair of base methods, as are
    ''' NumVhist_Itvh, NumProdPsc_itvh, CodPerson_Itvh and Contrato_Itvh.
    ''' </summary>
    Public Overridable Property NumVend_Itvh() As System.Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_Itvh, ColumnNames.NumVend_Itvh))
        End Get

        Set

            MyBase.SetInteger(MyBase.GetField(fields.NumVend_Itvh, ColumnNames.NumVend_Itvh), value) 
        End Set

    End Property


    Public Overridable Property NumVhist_Itvh() As System.Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_Itvh, ColumnNames.NumVhist_Itvh))
        End Get

        Set

            MyBase.SetInteger(MyBase.GetField(fields.NumVhist_Itvh, ColumnNames.NumVhist_Itvh), value) 
        End Set

    End Property


    Public Overridable Property NumProdPsc_itvh() As System.Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProdPsc_itvh, ColumnNames.NumProdPsc_itvh))
        End Get

        Set

            MyBase.SetInteger(MyBase.GetField(fields.NumProdPsc_itvh, ColumnNames.NumProdPsc_itvh), value) 
        End Set

    End Property


    Public Overridable Property CodPerson_Itvh() As System.Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPerson_Itvh, ColumnNames.CodPerson_Itvh))
        End Get

        Set

            MyBase.SetInteger(MyBase.GetField(fields.CodPerson_Itvh, ColumnNames.CodPerson_Itvh), value) 
        End Set

    End Property


    ''' <summary>
    ''' ValProd_Itvh and the other Double columns map to parameters built with adDouble rather than
    ''' a SqlDbType value.
    ''' </summary>
    Public Overridable Property ValProd_Itvh() As System.Double

        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValProd_Itvh, ColumnNames.ValProd_Itvh))
        End Get

        Set

            MyBase.SetDouble(MyBase.GetField(fields.ValProd_Itvh, ColumnNames.ValProd_Itvh), value) 
        End Set

    End Property


    Public Overridable Property QtdeProd_Itvh() As System.Double

        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QtdeProd_Itvh, ColumnNames.QtdeProd_Itvh))
        End Get

        Set

            MyBase.SetDouble(MyBase.GetField(fields.QtdeProd_Itvh, ColumnNames.QtdeProd_Itvh), value) 
        End Set

    End Property


    Public Overridable Property Contrato_Itvh() As System.Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_Itvh, ColumnNames.Contrato_Itvh))
        End Get

        Set

            MyBase.SetInteger(MyBase.GetField(fields.Contrato_Itvh, ColumnNames.Contrato_Itvh), value) 
        End Set

    End Property


    Public Overridable Property Item_Itvh() As System.String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_Itvh, ColumnNames.Item_Itvh))
        End Get

        Set

            MyBase.SetString(MyBase.GetField(fields.Item_Itvh, ColumnNames.Item_Itvh), value) 
        End Set

    End Property


    Public Overridable Property ValComissaoDir_Itvh() As System.Double

        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValComissaoDir_Itvh, ColumnNames.ValComissaoDir_Itvh))
        End Get

        Set

            MyBase.SetDouble(MyBase.GetField(fields.ValComissaoDir_Itvh, ColumnNames.ValComissaoDir_Itvh), value) 
        End Set

    End Property


    Public Overridable Property PorcentComissao_itvh() As System.Double

        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcentComissao_itvh, ColumnNames.PorcentComissao_itvh))
        End Get

        Set

            MyBase.SetDouble(MyBase.GetField(fields.PorcentComissao_itvh, ColumnNames.PorcentComissao_itvh), value) 
        End Set

    End Property


    Public Overridable Property PorcentItem_itvh() As System.Double

        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcentItem_itvh, ColumnNames.PorcentItem_itvh))
        End Get

        Set

            MyBase.SetDouble(MyBase.GetField(fields.PorcentItem_itvh, ColumnNames.PorcentItem_itvh), value) 
        End Set

    End Property


    ''' <summary>
    ''' Byte-typed because its parameter is TinyInt, whose range of 0 to 255 matches System.Byte.
    ''' </summary>
    Public Overridable Property UnicoItemDimob_itvh() As System.Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.UnicoItemDimob_itvh, ColumnNames.UnicoItemDimob_itvh))
        End Get

        Set

            MyBase.SetByte(MyBase.GetField(fields.UnicoItemDimob_itvh, ColumnNames.UnicoItemDimob_itvh), value) 
        End Set

    End Property


#Region "String Properties"

    ''' <summary>
    ''' String views of the columns. The getter returns String.Empty for a null column, and
    ''' otherwise the base class's text form of the value. The setter maps an empty string to a
    ''' database null and passes anything else through the matching Set*AsString converter into the
    ''' typed property.
    ''' </summary>
    Public Overridable Property s_Empresa_Itvh() As String
        Get
            ' For a numeric column, String.Empty can only come from a null, since a stored value,
            ' zero included, reads through GetShortAsString.
            Return If(Me.IsColumnNull(ColumnNames.Empresa_Itvh), String.Empty, MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_Itvh, ColumnNames.Empresa_Itvh)))
        End Get

        Set

            ' Visual Basic string comparison with = treats Nothing as equal to String.Empty, so
            ' assigning Nothing also sets the column to null.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_Itvh)
            Else
                ' The converted value goes through the typed Empresa_Itvh setter, so both the
                ' typed and the string path end in the same SetShort call.
                Me.Empresa_Itvh = MyBase.SetShortAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_Obra_Itvh() As String
        Get
            ' For this string column, an empty stored value and a null both read back as
            ' String.Empty, and writing String.Empty stores a null rather than an empty string.
            Return If(Me.IsColumnNull(ColumnNames.Obra_Itvh), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_Itvh, ColumnNames.Obra_Itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_Itvh)
            Else
                Me.Obra_Itvh = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_NumVend_Itvh() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.NumVend_Itvh), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVend_Itvh, ColumnNames.NumVend_Itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumVend_Itvh)
            Else
                Me.NumVend_Itvh = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_NumVhist_Itvh() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.NumVhist_Itvh), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVhist_Itvh, ColumnNames.NumVhist_Itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumVhist_Itvh)
            Else
                Me.NumVhist_Itvh = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_NumProdPsc_itvh() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.NumProdPsc_itvh), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProdPsc_itvh, ColumnNames.NumProdPsc_itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumProdPsc_itvh)
            Else
                Me.NumProdPsc_itvh = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_CodPerson_Itvh() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.CodPerson_Itvh), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPerson_Itvh, ColumnNames.CodPerson_Itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodPerson_Itvh)
            Else
                Me.CodPerson_Itvh = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Reads the Double through GetDoubleAsString and writes it back through SetDoubleAsString, so
    ''' the text format is whatever those two base conversions use.
    ''' </summary>
    Public Overridable Property s_ValProd_Itvh() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.ValProd_Itvh), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValProd_Itvh, ColumnNames.ValProd_Itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ValProd_Itvh)
            Else
                Me.ValProd_Itvh = MyBase.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_QtdeProd_Itvh() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.QtdeProd_Itvh), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.QtdeProd_Itvh, ColumnNames.QtdeProd_Itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.QtdeProd_Itvh)
            Else
                Me.QtdeProd_Itvh = MyBase.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_Contrato_Itvh() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Contrato_Itvh), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_Itvh, ColumnNames.Contrato_Itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Contrato_Itvh)
            Else
                Me.Contrato_Itvh = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same empty-string rule as s_Obra_Itvh: an empty Item_Itvh and a null one are not
    ''' distinguishable here.
    ''' </summary>
    Public Overridable Property s_Item_Itvh() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Item_Itvh), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_Itvh, ColumnNames.Item_Itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Item_Itvh)
            Else
                Me.Item_Itvh = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ValComissaoDir_Itvh() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.ValComissaoDir_Itvh), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValComissaoDir_Itvh, ColumnNames.ValComissaoDir_Itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ValComissaoDir_Itvh)
            Else
                Me.ValComissaoDir_Itvh = MyBase.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_PorcentComissao_itvh() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.PorcentComissao_itvh), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcentComissao_itvh, ColumnNames.PorcentComissao_itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.PorcentComissao_itvh)
            Else
                Me.PorcentComissao_itvh = MyBase.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_PorcentItem_itvh() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.PorcentItem_itvh), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcentItem_itvh, ColumnNames.PorcentItem_itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.PorcentItem_itvh)
            Else
                Me.PorcentItem_itvh = MyBase.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_UnicoItemDimob_itvh() As String
        Get
            ' A stored 0 reads as the text from GetByteAsString, not as String.Empty; only a null
            ' gives String.Empty.
            Return If(Me.IsColumnNull(ColumnNames.UnicoItemDimob_itvh), String.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.UnicoItemDimob_itvh, ColumnNames.UnicoItemDimob_itvh)))
        End Get

        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UnicoItemDimob_itvh)
            Else
                Me.UnicoItemDimob_itvh = MyBase.SetByteAsString(value)
            End If

        End Set
    End Property

#End Region	

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Single WhereClause per entity, created on first read. Its cached parameters stay in place
    ''' across loads until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _whereClause as WhereClause = Nothing

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Single AggregateClause per entity, created on first read and kept until the entity is
    ''' discarded; AggregateClauseReset clears its contents but not the object.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause as AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' Builds a positional INSERT over all fourteen columns. The column list and the placeholder
    ''' list are both generated from the parameters appended by CreateParameters, so they always
    ''' have the same length and order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' Create the Query

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' columns collects the bracketed column names and paramColumns one ? per parameter; both
        ' are trimmed of their trailing comma when the text is formatted.
        Dim columns as System.Text.StringBuilder = new System.Text.StringBuilder()
        Dim paramColumns as System.Text.StringBuilder = new System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The parameters must be on the command before the loop, because the loop derives the
        ' column names from them.
        CreateParameters(cmd)

        For Each param as UAUADODB.Parameter In cmd.Parameters
            columns.Append("[")
            ' Example: '@Empresa_Itvh' adds '[Empresa_Itvh],' to columns and '?,' to paramColumns.
            ' After the fourteen parameters, each builder ends in a trailing comma.
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            paramColumns.Append("?,")
        Next
        ' ToString(0, Length - 1) drops that last comma; CreateParameters always appends fourteen
        ' parameters, so neither builder is empty here. The ? markers are positional, so values
        ' bind by the order of cmd.Parameters, not by name.
        cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, (columns.Length - 1)), paramColumns.ToString(0, (paramColumns.Length - 1)))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same fourteen parameters as the insert; the SQL text itself comes from the base
    ''' GetSQLUpdate, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Crate the Update Contract

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Parameters are appended before this call, because GetSQLUpdate builds its text from
        ' cmd.Parameters.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)	
        Return cmd

    End Function

    ''' <summary>
    ''' Deletes by the six key columns only, using the same parameter order as LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' Create Delete Command

        Dim ignore as System.Text.StringBuilder = New System.Text.StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_Itvh)
        cmd.Parameters.Append(Parameters.Obra_Itvh)
        cmd.Parameters.Append(Parameters.NumVend_Itvh)
        cmd.Parameters.Append(Parameters.NumVhist_Itvh)
        cmd.Parameters.Append(Parameters.NumProdPsc_itvh)
        cmd.Parameters.Append(Parameters.CodPerson_Itvh)
        ' The text begins with the CriaDeclaracaoParametros output for the key parameters already
        ' on the command, and the DELETE is appended next.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The table name is bracketed, and the condition comes from GetWherePrimaryKey, as in
        ' LoadByPrimaryKey.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource+"] WHERE " + GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The append order here fixes the INSERT column order and the parameter order GetSQLUpdate
    ''' receives. The six key columns come first, in the order used for delete and load; a new
    ''' column needs an entry here to reach either command.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_Itvh)
        cmd.Parameters.Append(Parameters.Obra_Itvh)
        cmd.Parameters.Append(Parameters.NumVend_Itvh)
        cmd.Parameters.Append(Parameters.NumVhist_Itvh)
        cmd.Parameters.Append(Parameters.NumProdPsc_itvh)
        cmd.Parameters.Append(Parameters.CodPerson_Itvh)
        cmd.Parameters.Append(Parameters.ValProd_Itvh)
        cmd.Parameters.Append(Parameters.QtdeProd_Itvh)
        cmd.Parameters.Append(Parameters.Contrato_Itvh)
        cmd.Parameters.Append(Parameters.Item_Itvh)
        cmd.Parameters.Append(Parameters.ValComissaoDir_Itvh)
        cmd.Parameters.Append(Parameters.PorcentComissao_itvh)
        cmd.Parameters.Append(Parameters.PorcentItem_itvh)
        cmd.Parameters.Append(Parameters.UnicoItemDimob_itvh)

    End Sub

    ''' <summary>
    ''' Names the six key columns in alphabetical order, the order in which LoadByPrimaryKey and the
    ''' key-based Delete take their arguments. This differs from the column order used when
    ''' parameters are appended.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return new String() {"CodPerson_Itvh", "Empresa_Itvh", "NumProdPsc_itvh", "NumVend_Itvh", "NumVhist_Itvh", "Obra_Itvh" }
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward. An
    ''' Index of 0 or below lands on the first row. An Index at or past RowCount steps
    ''' RowCount - 1 times and leaves the cursor on the last row. Example with RowCount 5:
    ''' Item(2) makes two MoveNext calls and sits on the third row, while Item(9) makes four
    ''' calls and sits on the last row. With no rows loaded, the first branch applies and
    ''' nothing moves after Rewind.
    ''' </summary>
    Public Sub Item(Index As Integer)
        Dim i As Integer
        If Index >= Me.RowCount Then

            Me.Rewind()

            ' This steps RowCount - 1 times, which is what leaves the cursor on the last
            ' row.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Return
        End If


        If Index <= 0 Then
            Me.Rewind()
            Return
        End If


        ' Here Index is between 1 and RowCount - 1, so Index MoveNext calls never step past the
        ' last row; Index 1 makes one call and lands on the second row.
        Me.Rewind()

        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Created by the Joins property on first read and handed to Query at that moment.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#Region "Joins"

    ''' <summary>
    ''' Wraps one JoinParameter and builds its join conditions. The conditions live in the
    ''' JoinParameter's JoinConditions, keyed by column text, so both the cached properties and
    ''' AddJoinCondition reuse an existing condition instead of adding a duplicate.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The wrapper holds no conditions itself. Everything it adds goes into JParameter, which
        ''' JoinsProxy passes in after finding it under an alias.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first read and bound to the same JoinParameter, not to this wrapper, so
        ''' tear-offs from different wrappers share one set of conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result-column changes go straight to the JoinParameter; this wrapper keeps no copy of
        ''' them, so the clear call below affects every wrapper of that parameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName as string)
            _joinparameter.AddResultColumnFromJoinedTable(Columnname)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and the fourteen cached slots together. Clearing
        ''' only the dictionary would leave cached conditions that the properties keep returning
        ''' without adding them again.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_Itvh_J = Nothing
            _Obra_Itvh_J = Nothing
            _NumVend_Itvh_J = Nothing
            _NumVhist_Itvh_J = Nothing
            _NumProdPsc_itvh_J = Nothing
            _CodPerson_Itvh_J = Nothing
            _ValProd_Itvh_J = Nothing
            _QtdeProd_Itvh_J = Nothing
            _Contrato_Itvh_J = Nothing
            _Item_Itvh_J = Nothing
            _ValComissaoDir_Itvh_J = Nothing
            _PorcentComissao_itvh_J = Nothing
            _PorcentItem_itvh_J = Nothing
            _UnicoItemDimob_itvh_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition on ColumnParameter's column. The key is the parameter name
        ''' without '@', qualified as [alias].[column] when FromJoinClause is given. Operand is used
        ''' only when the condition is new; an existing condition is returned unchanged, whatever
        ''' Operand is passed.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim condition As JoinCondition

            Dim ColumnName As String
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: joined alias 'h' with '@Obra_Itvh' gives the key '[h].[Obra_Itvh]',
                ' while a Nothing FromJoinClause gives just 'Obra_Itvh'.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The plain form matches the keys the tear-off properties use, so
            ' AddJoinCondition(Nothing, Parameters.Obra_Itvh) and the Obra_Itvh property return
            ' the same condition.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                condition = _joinparameter.JoinConditions(ColumnName)
            Else
                ' Conditions built here get Nothing as the last constructor argument, while those
                ' from the tear-off get 'ItensVendaHist'. For a shared key, whichever call creates
                ' the condition first decides which value it keeps.
                condition = new JoinCondition(ColumnName, ColumnParameter, "", Operand, false, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition


        End Function

        ''' <summary>
        ''' Cached per JoinClause instance: the first read asks TearOff, which finds or creates the
        ''' condition in the JoinParameter, and later reads on this wrapper return the stored
        ''' reference. The remaining properties repeat this.
        ''' </summary>
        Public ReadOnly Property Empresa_Itvh() As JoinCondition
            Get
                If _Empresa_Itvh_J Is Nothing Then
                    _Empresa_Itvh_J = TearOff.Empresa_Itvh
                End If
                Return _Empresa_Itvh_J
            End Get
        End Property

        Public ReadOnly Property Obra_Itvh() As JoinCondition
            Get
                If _Obra_Itvh_J Is Nothing Then
                    _Obra_Itvh_J = TearOff.Obra_Itvh
                End If
                Return _Obra_Itvh_J
            End Get
        End Property

        Public ReadOnly Property NumVend_Itvh() As JoinCondition
            Get
                If _NumVend_Itvh_J Is Nothing Then
                    _NumVend_Itvh_J = TearOff.NumVend_Itvh
                End If
                Return _NumVend_Itvh_J
            End Get
        End Property

        Public ReadOnly Property NumVhist_Itvh() As JoinCondition
            Get
                If _NumVhist_Itvh_J Is Nothing Then
                    _NumVhist_Itvh_J = TearOff.NumVhist_Itvh
                End If
                Return _NumVhist_Itvh_J
            End Get
        End Property

        Public ReadOnly Property NumProdPsc_itvh() As JoinCondition
            Get
                If _NumProdPsc_itvh_J Is Nothing Then
                    _NumProdPsc_itvh_J = TearOff.NumProdPsc_itvh
                End If
                Return _NumProdPsc_itvh_J
            End Get
        End Property

        Public ReadOnly Property CodPerson_Itvh() As JoinCondition
            Get
                If _CodPerson_Itvh_J Is Nothing Then
                    _CodPerson_Itvh_J = TearOff.CodPerson_Itvh
                End If
                Return _CodPerson_Itvh_J
            End Get
        End Property

        Public ReadOnly Property ValProd_Itvh() As JoinCondition
            Get
                If _ValProd_Itvh_J Is Nothing Then
                    _ValProd_Itvh_J = TearOff.ValProd_Itvh
                End If
                Return _ValProd_Itvh_J
            End Get
        End Property

        Public ReadOnly Property QtdeProd_Itvh() As JoinCondition
            Get
                If _QtdeProd_Itvh_J Is Nothing Then
                    _QtdeProd_Itvh_J = TearOff.QtdeProd_Itvh
                End If
                Return _QtdeProd_Itvh_J
            End Get
        End Property

        Public ReadOnly Property Contrato_Itvh() As JoinCondition
            Get
                If _Contrato_Itvh_J Is Nothing Then
                    _Contrato_Itvh_J = TearOff.Contrato_Itvh
                End If
                Return _Contrato_Itvh_J
            End Get
        End Property

        Public ReadOnly Property Item_Itvh() As JoinCondition
            Get
                If _Item_Itvh_J Is Nothing Then
                    _Item_Itvh_J = TearOff.Item_Itvh
                End If
                Return _Item_Itvh_J
            End Get
        End Property

        Public ReadOnly Property ValComissaoDir_Itvh() As JoinCondition
            Get
                If _ValComissaoDir_Itvh_J Is Nothing Then
                    _ValComissaoDir_Itvh_J = TearOff.ValComissaoDir_Itvh
                End If
                Return _ValComissaoDir_Itvh_J
            End Get
        End Property

        Public ReadOnly Property PorcentComissao_itvh() As JoinCondition
            Get
                If _PorcentComissao_itvh_J Is Nothing Then
                    _PorcentComissao_itvh_J = TearOff.PorcentComissao_itvh
                End If
                Return _PorcentComissao_itvh_J
            End Get
        End Property

        Public ReadOnly Property PorcentItem_itvh() As JoinCondition
            Get
                If _PorcentItem_itvh_J Is Nothing Then
                    _PorcentItem_itvh_J = TearOff.PorcentItem_itvh
                End If
                Return _PorcentItem_itvh_J
            End Get
        End Property

        Public ReadOnly Property UnicoItemDimob_itvh() As JoinCondition
            Get
                If _UnicoItemDimob_itvh_J Is Nothing Then
                    _UnicoItemDimob_itvh_J = TearOff.UnicoItemDimob_itvh
                End If
                Return _UnicoItemDimob_itvh_J
            End Get
        End Property

        ''' <summary>
        ''' Cache slots reset by ClearJoinConditions. They only spare the dictionary lookup, since
        ''' the conditions themselves stay in the JoinParameter.
        ''' </summary>
        Private _Empresa_Itvh_J As JoinCondition = Nothing
        Private _Obra_Itvh_J As JoinCondition = Nothing
        Private _NumVend_Itvh_J As JoinCondition = Nothing
        Private _NumVhist_Itvh_J As JoinCondition = Nothing
        Private _NumProdPsc_itvh_J As JoinCondition = Nothing
        Private _CodPerson_Itvh_J As JoinCondition = Nothing
        Private _ValProd_Itvh_J As JoinCondition = Nothing
        Private _QtdeProd_Itvh_J As JoinCondition = Nothing
        Private _Contrato_Itvh_J As JoinCondition = Nothing
        Private _Item_Itvh_J As JoinCondition = Nothing
        Private _ValComissaoDir_Itvh_J As JoinCondition = Nothing
        Private _PorcentComissao_itvh_J As JoinCondition = Nothing
        Private _PorcentItem_itvh_J As JoinCondition = Nothing
        Private _UnicoItemDimob_itvh_J As JoinCondition = Nothing

        ''' <summary>
        ''' Shared store of conditions and result columns; several JoinClause wrappers can point at
        ''' the same JoinParameter.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter


        ''' <summary>
        ''' Find-or-create builders over the JoinParameter. Each property looks up its column name
        ''' in JoinConditions and adds an Equal condition tagged with 'ItensVendaHist' only when
        ''' none exists, so repeated reads never add a duplicate.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_Itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The key is the bare column name, the same key AddJoinCondition produces when
                    ' no FromJoinClause is given.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_Itvh)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_Itvh, Parameters.Empresa_Itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property Obra_Itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_Itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.Obra_Itvh)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_Itvh, Parameters.Obra_Itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property NumVend_Itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVend_Itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumVend_Itvh)
                    Else
                        where = New JoinCondition(ColumnNames.NumVend_Itvh, Parameters.NumVend_Itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property NumVhist_Itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVhist_Itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumVhist_Itvh)
                    Else
                        where = New JoinCondition(ColumnNames.NumVhist_Itvh, Parameters.NumVhist_Itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property NumProdPsc_itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProdPsc_itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumProdPsc_itvh)
                    Else
                        where = New JoinCondition(ColumnNames.NumProdPsc_itvh, Parameters.NumProdPsc_itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property CodPerson_Itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPerson_Itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodPerson_Itvh)
                    Else
                        where = New JoinCondition(ColumnNames.CodPerson_Itvh, Parameters.CodPerson_Itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property ValProd_Itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValProd_Itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValProd_Itvh)
                    Else
                        where = New JoinCondition(ColumnNames.ValProd_Itvh, Parameters.ValProd_Itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property QtdeProd_Itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeProd_Itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.QtdeProd_Itvh)
                    Else
                        where = New JoinCondition(ColumnNames.QtdeProd_Itvh, Parameters.QtdeProd_Itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property Contrato_Itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_Itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.Contrato_Itvh)
                    Else
                        where = New JoinCondition(ColumnNames.Contrato_Itvh, Parameters.Contrato_Itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property Item_Itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_Itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.Item_Itvh)
                    Else
                        where = New JoinCondition(ColumnNames.Item_Itvh, Parameters.Item_Itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property ValComissaoDir_Itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValComissaoDir_Itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValComissaoDir_Itvh)
                    Else
                        where = New JoinCondition(ColumnNames.ValComissaoDir_Itvh, Parameters.ValComissaoDir_Itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property PorcentComissao_itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcentComissao_itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.PorcentComissao_itvh)
                    Else
                        where = New JoinCondition(ColumnNames.PorcentComissao_itvh, Parameters.PorcentComissao_itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property PorcentItem_itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcentItem_itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.PorcentItem_itvh)
                    Else
                        where = New JoinCondition(ColumnNames.PorcentItem_itvh, Parameters.PorcentItem_itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property

            Public ReadOnly Property UnicoItemDimob_itvh() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UnicoItemDimob_itvh) Then
                        where = Me._clause.JoinConditions(ColumnNames.UnicoItemDimob_itvh)
                    Else
                        where = New JoinCondition(ColumnNames.UnicoItemDimob_itvh, Parameters.UnicoItemDimob_itvh, "", WhereParameter.Operand.Equal, false, Nothing, "ItensVendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If

                    return where

                End Get
            End Property


            ''' <summary>
            ''' Holds the JoinParameter itself, although it is named like the clause back references
            ''' of the where and aggregate tear-offs.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Join list registered on Query; its indexer wraps the stored JoinParameter for an alias in a
    ''' JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must check before using the clause.
        ''' </summary>
        Public Overloads ReadOnly Default Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A known alias yields a new JoinClause on each read. Its cached condition
                    ' fields start empty, but conditions already added are found again in the
                    ' shared JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                end If
                Return nothing
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Creates the proxy once per entity and registers it with Query.SetJoins in the same step;
    ''' later reads return the same proxy without registering again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            if _joins Is Nothing
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region "Validação dos dados"

    ''' <summary>
    ''' Runs the validation shared by Insert, Alter and AddNew(Info); it calls only the not-null
    ''' check. The catch rethrows with a bare Throw, which keeps the original exception and its
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(objItensVendaHistInfo As ItensVendaHistInfo)

        Try

            ValidaDadosNotNull( objItensVendaHistInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(CodPerson_Itvh As Int32, Empresa_Itvh As Int16, NumProdPsc_itvh As Int32, NumVend_Itvh As Int32, NumVhist_Itvh As Int32, Obra_Itvh As String )

    End Sub


    ''' <summary>
    ''' Collects the names of failing members into recurso, each followed by a comma, and throws
    ''' ExceptionValoresInvalidos if any were found.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objItensVendaHistInfo As ItensVendaHistInfo)

        Dim recurso As String = ""

        Try

            ' Obra_Itvh is the only member tested. An Info whose Obra_Itvh is Nothing makes
            ' recurso 'Obra_Itvh,' and the throw below fires, while an empty string passes this
            ' test.
            If (objItensVendaHistInfo.Obra_Itvh) is nothing Then  recurso +=  "Obra_Itvh,"

            If recurso <> "" Then

                ' The first argument is an empty string, and the list of failing names travels as
                ' the second.
                Throw New ExceptionValoresInvalidos("",recurso)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Metodo de Incluir, alterar, excluir e obter os dados do item"

    ''' <summary>
    ''' Writes an Info into the local recordset as insert-or-overwrite. With no rows loaded, or no
    ''' row matching the six key columns, a new row is added; otherwise the matched row is edited in
    ''' place. Example: three rows loaded and one matches the key, so no row is added and that row's
    ''' columns are replaced.
    ''' </summary>
    Public Overloads Sub AddNew(objItensVendaHistInfo As ItensVendaHistInfo)

        Try
            ' Valida se os dados da Info  nulos e invlidos
            ValidaDados(objItensVendaHistInfo)
            ' Verifica se existe o item
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' The EOF test after FindByPrimaryKey separates the no-match case from a found
                ' row, which the assignments below then overwrite.
                Me.FindByPrimaryKey(objItensVendaHistInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            ' Preenchendo as colunas
            Empresa_Itvh = objItensVendaHistInfo.Empresa_Itvh
            Obra_Itvh = objItensVendaHistInfo.Obra_Itvh
            NumVend_Itvh = objItensVendaHistInfo.NumVend_Itvh
            NumVhist_Itvh = objItensVendaHistInfo.NumVhist_Itvh
            NumProdPsc_itvh = objItensVendaHistInfo.NumProdPsc_itvh
            CodPerson_Itvh = objItensVendaHistInfo.CodPerson_Itvh

            ' ValProd_Itvh, QtdeProd_Itvh, Contrato_Itvh and Item_Itvh are the only columns whose
            ' null state is copied, so a null in the Info becomes a null in the row instead of a
            ' typed default. GetInfoData treats the same four columns the same way on the way
            ' back.
            If objItensVendaHistInfo.IsColumnNull( objItensVendaHistInfo.ColumnNames().ValProd_Itvh) Then
                Me.SetColumnNull(objItensVendaHistInfo.ColumnNames().ValProd_Itvh)
            Else
                ValProd_Itvh = objItensVendaHistInfo.ValProd_Itvh
            End If

            If objItensVendaHistInfo.IsColumnNull( objItensVendaHistInfo.ColumnNames().QtdeProd_Itvh) Then
                Me.SetColumnNull(objItensVendaHistInfo.ColumnNames().QtdeProd_Itvh)
            Else
                QtdeProd_Itvh = objItensVendaHistInfo.QtdeProd_Itvh
            End If

            If objItensVendaHistInfo.IsColumnNull( objItensVendaHistInfo.ColumnNames().Contrato_Itvh) Then
                Me.SetColumnNull(objItensVendaHistInfo.ColumnNames().Contrato_Itvh)
            Else
                Contrato_Itvh = objItensVendaHistInfo.Contrato_Itvh
            End If

            If objItensVendaHistInfo.IsColumnNull( objItensVendaHistInfo.ColumnNames().Item_Itvh) Then
                Me.SetColumnNull(objItensVendaHistInfo.ColumnNames().Item_Itvh)
            Else
                Item_Itvh = objItensVendaHistInfo.Item_Itvh
            End If

            ' These four are copied without a null check, so whatever the Info reports for them is
            ' written as a value.
            ValComissaoDir_Itvh = objItensVendaHistInfo.ValComissaoDir_Itvh
            PorcentComissao_itvh = objItensVendaHistInfo.PorcentComissao_itvh
            PorcentItem_itvh = objItensVendaHistInfo.PorcentItem_itvh
            UnicoItemDimob_itvh = objItensVendaHistInfo.UnicoItemDimob_itvh

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then delegates to the base Insert with the Info; nothing reaches the base call if
    ''' ValidaDados throws.
    ''' </summary>
    Public Sub Insert(objItensVendaHistInfo As ItensVendaHistInfo)

        Try
            ' Valida se os dados da Info so nulos e invlidos
            ValidaDados(objItensVendaHistInfo)

            ' Insere o item
            MyBase.Insert(objItensVendaHistInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: validation runs first, so a missing Obra_Itvh stops the update before
    ''' the base Alter runs.
    ''' </summary>
    Public Sub Alter(objItensVendaHistInfo As ItensVendaHistInfo)

        Try
            ' Valida se os dados da Info so nulos e invlidos
            ValidaDados(objItensVendaHistInfo)

            MyBase.Alter(objItensVendaHistInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Convenience overload: builds an Info carrying only the six key values and hands it to
    ''' Delete(Info), so both overloads follow one path.
    ''' </summary>
    Public Sub Delete(CodPerson_Itvh As Int32, Empresa_Itvh As Int16, NumProdPsc_itvh As Int32, NumVend_Itvh As Int32, NumVhist_Itvh As Int32, Obra_Itvh As String)

        Try
            ValidaDELETE(CodPerson_Itvh, Empresa_Itvh, NumProdPsc_itvh, NumVend_Itvh, NumVhist_Itvh, Obra_Itvh)
            Dim objItensVendaHistInfo As ItensVendaHistInfo = New ItensVendaHistInfo()
            objItensVendaHistInfo.Empresa_Itvh = Empresa_Itvh
            objItensVendaHistInfo.Obra_Itvh = Obra_Itvh
            objItensVendaHistInfo.NumVend_Itvh = NumVend_Itvh
            objItensVendaHistInfo.NumVhist_Itvh = NumVhist_Itvh
            objItensVendaHistInfo.NumProdPsc_itvh = NumProdPsc_itvh
            objItensVendaHistInfo.CodPerson_Itvh = CodPerson_Itvh
            Delete(objItensVendaHistInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class. Then, if rows are loaded, it also deletes the row with this
    ''' key from DefaultView and accepts that change for the current row only.
    ''' </summary>
    Public Sub Delete(objItensVendaHistInfo As ItensVendaHistInfo)

        Dim bc As ItensVendaHist = New ItensVendaHist()

        Try
            ValidaDELETE(objItensVendaHistInfo.CodPerson_Itvh, objItensVendaHistInfo.Empresa_Itvh, objItensVendaHistInfo.NumProdPsc_itvh, objItensVendaHistInfo.NumVend_Itvh, objItensVendaHistInfo.NumVhist_Itvh, objItensVendaHistInfo.Obra_Itvh)

            ' Faz a exclusao, localiza no recordset e exclui
            MyBase.Delete(objItensVendaHistInfo)

            ' Verifica se existe o item
            If MyBase.RowCount <> 0 Then
                ' The find below runs between ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro,
                ' so these two calls bracket every step that moves DefaultView.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search Info receives only the six key values from the one passed in.
                Dim objItensVendaHistInfoNovo As ItensVendaHistInfo = New ItensVendaHistInfo()
                objItensVendaHistInfoNovo.Empresa_Itvh = objItensVendaHistInfo.Empresa_Itvh
                objItensVendaHistInfoNovo.Obra_Itvh = objItensVendaHistInfo.Obra_Itvh
                objItensVendaHistInfoNovo.NumVend_Itvh = objItensVendaHistInfo.NumVend_Itvh
                objItensVendaHistInfoNovo.NumVhist_Itvh = objItensVendaHistInfo.NumVhist_Itvh
                objItensVendaHistInfoNovo.NumProdPsc_itvh = objItensVendaHistInfo.NumProdPsc_itvh
                objItensVendaHistInfoNovo.CodPerson_Itvh = objItensVendaHistInfo.CodPerson_Itvh
                Me.FindByPrimaryKey(objItensVendaHistInfoNovo)

                ' EOF means no loaded row carries this key, and the local delete is skipped.
                If Not Me.DefaultView.EOF Then
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Delete and AcceptChanges both use adAffectCurrent, so they touch only the
                    ' row the find positioned on.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was found, since the find moved DefaultView in either
                ' case.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. When the recordset is at BOF or EOF, with no
    ''' current row, the Info comes back with its defaults.
    ''' </summary>
    Public Function GetInfoData() As ItensVendaHistInfo

        Dim objItensVendaHistInfo As ItensVendaHistInfo = New ItensVendaHistInfo()

        ' Verifica se existe esta linha, condio necessria para BS, pois no Update j exclui o registro
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
            ' Retorna as colunas
            objItensVendaHistInfo.Empresa_Itvh = Empresa_Itvh
            objItensVendaHistInfo.Obra_Itvh = Obra_Itvh
            objItensVendaHistInfo.NumVend_Itvh = NumVend_Itvh
            objItensVendaHistInfo.NumVhist_Itvh = NumVhist_Itvh
            objItensVendaHistInfo.NumProdPsc_itvh = NumProdPsc_itvh
            objItensVendaHistInfo.CodPerson_Itvh = CodPerson_Itvh

            ' Each of the four nullable columns is set only when it is not null, so for a null
            ' column the Info keeps its own default, matching the null handling of AddNew(Info).
            If Not IsColumnNull("ValProd_Itvh") Then
                objItensVendaHistInfo.ValProd_Itvh = ValProd_Itvh
            End If

            If Not IsColumnNull("QtdeProd_Itvh") Then
                objItensVendaHistInfo.QtdeProd_Itvh = QtdeProd_Itvh
            End If

            If Not IsColumnNull("Contrato_Itvh") Then
                objItensVendaHistInfo.Contrato_Itvh = Contrato_Itvh
            End If

            If Not IsColumnNull("Item_Itvh") Then
                objItensVendaHistInfo.Item_Itvh = Item_Itvh
            End If

            ' The remaining four are copied directly through the typed getters, whatever their
            ' null state.
            objItensVendaHistInfo.ValComissaoDir_Itvh = ValComissaoDir_Itvh
            objItensVendaHistInfo.PorcentComissao_itvh = PorcentComissao_itvh
            objItensVendaHistInfo.PorcentItem_itvh = PorcentItem_itvh
            objItensVendaHistInfo.UnicoItemDimob_itvh = UnicoItemDimob_itvh
        End If

        Return (objItensVendaHistInfo)

    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for the fourteen command parameters. Each name is '@' plus the column name, which
    ''' GetInsertCommand and AddJoinCondition strip back to the column name, so a renamed column
    ''' needs the same name here and in ColumnNames.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        ''' <summary>
        ''' The integer-typed parameters pass 0 as the size, while the two VarChar columns pass 5
        ''' and 50.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_Itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Itvh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@Obra_Itvh", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_Itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@NumVend_Itvh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumVhist_Itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_Itvh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProdPsc_itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@NumProdPsc_itvh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPerson_Itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@CodPerson_Itvh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValProd_Itvh As UAUADODB.Parameter
            Get
' The Double columns use adDouble with 18 and 6 as the last two arguments; PorcentItem_itvh passes
' 15 in place of 6.
Return UAUADODBUtil.CriaADODBAParameter("@ValProd_Itvh", UAUADODB.DataTypeEnum.adDouble, 18, 6)	
            End Get
        End Property

        Public Shared ReadOnly Property QtdeProd_Itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@QtdeProd_Itvh", UAUADODB.DataTypeEnum.adDouble, 18, 6)	
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_Itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@Contrato_Itvh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_Itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@Item_Itvh", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property ValComissaoDir_Itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@ValComissaoDir_Itvh", UAUADODB.DataTypeEnum.adDouble, 18, 6)	
            End Get
        End Property

        Public Shared ReadOnly Property PorcentComissao_itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@PorcentComissao_itvh", UAUADODB.DataTypeEnum.adDouble, 18, 6)	
            End Get
        End Property

        Public Shared ReadOnly Property PorcentItem_itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@PorcentItem_itvh", UAUADODB.DataTypeEnum.adDouble, 18, 15)	
            End Get
        End Property

        Public Shared ReadOnly Property UnicoItemDimob_itvh As UAUADODB.Parameter
            Get
Return UAUADODBUtil.CriaADODBAParameter("@UnicoItemDimob_itvh", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region	

''' <summary>
''' COM-visible copy of ColumnNames: each property returns the same literal as the matching
''' constant, so a renamed column must be changed in both classes.
''' </summary>
<Microsoft.VisualBasic.ComClass()> _
Public Class ItensVendaHistColumnNames

#Region "ColumnNames"

        Public ReadOnly Property Empresa_Itvh As String
            Get
                Return "Empresa_Itvh"
            End Get
        End Property
      
        Public ReadOnly Property Obra_Itvh As String
            Get
                Return "Obra_Itvh"
            End Get
        End Property
      
        Public ReadOnly Property NumVend_Itvh As String
            Get
                Return "NumVend_Itvh"
            End Get
        End Property
      
        Public ReadOnly Property NumVhist_Itvh As String
            Get
                Return "NumVhist_Itvh"
            End Get
        End Property
      
        Public ReadOnly Property NumProdPsc_itvh As String
            Get
                Return "NumProdPsc_itvh"
            End Get
        End Property
      
        Public ReadOnly Property CodPerson_Itvh As String
            Get
                Return "CodPerson_Itvh"
            End Get
        End Property
      
        Public ReadOnly Property ValProd_Itvh As String
            Get
                Return "ValProd_Itvh"
            End Get
        End Property
      
        Public ReadOnly Property QtdeProd_Itvh As String
            Get
                Return "QtdeProd_Itvh"
            End Get
        End Property
      
        Public ReadOnly Property Contrato_Itvh As String
            Get
                Return "Contrato_Itvh"
            End Get
        End Property
      
        Public ReadOnly Property Item_Itvh As String
            Get
                Return "Item_Itvh"
            End Get
        End Property
      
        Public ReadOnly Property ValComissaoDir_Itvh As String
            Get
                Return "ValComissaoDir_Itvh"
            End Get
        End Property
      
        Public ReadOnly Property PorcentComissao_itvh As String
            Get
                Return "PorcentComissao_itvh"
            End Get
        End Property
      
        Public ReadOnly Property PorcentItem_itvh As String
            Get
                Return "PorcentItem_itvh"
            End Get
        End Property
      
        Public ReadOnly Property UnicoItemDimob_itvh As String
            Get
                Return "UnicoItemDimob_itvh"
            End Get
        End Property

#End Region	

    End Class

    ''' <summary>
    ''' One slot per column, holding the field object passed to GetField together with the column
    ''' name; this class only stores values and never fills them itself.
    ''' </summary>
    Private class MyFields

        Public Property Empresa_Itvh As UAUADODB.Field
            Get
                Return _Empresa_Itvh
            End Get
            Set
                _Empresa_Itvh = value
            End Set
        End Property

        Public Property Obra_Itvh As UAUADODB.Field
            Get
                Return _Obra_Itvh
            End Get
            Set
                _Obra_Itvh = value
            End Set
        End Property

        Public Property NumVend_Itvh As UAUADODB.Field
            Get
                Return _NumVend_Itvh
            End Get
            Set
                _NumVend_Itvh = value
            End Set
        End Property

        Public Property NumVhist_Itvh As UAUADODB.Field
            Get
                Return _NumVhist_Itvh
            End Get
            Set
                _NumVhist_Itvh = value
            End Set
        End Property

        Public Property NumProdPsc_itvh As UAUADODB.Field
            Get
                Return _NumProdPsc_itvh
            End Get
            Set
                _NumProdPsc_itvh = value
            End Set
        End Property

        Public Property CodPerson_Itvh As UAUADODB.Field
            Get
                Return _CodPerson_Itvh
            End Get
            Set
                _CodPerson_Itvh = value
            End Set
        End Property

        Public Property ValProd_Itvh As UAUADODB.Field
            Get
                Return _ValProd_Itvh
            End Get
            Set
                _ValProd_Itvh = value
            End Set
        End Property

        Public Property QtdeProd_Itvh As UAUADODB.Field
            Get
                Return _QtdeProd_Itvh
            End Get
            Set
                _QtdeProd_Itvh = value
            End Set
        End Property

        Public Property Contrato_Itvh As UAUADODB.Field
            Get
                Return _Contrato_Itvh
            End Get
            Set
                _Contrato_Itvh = value
            End Set
        End Property

        Public Property Item_Itvh As UAUADODB.Field
            Get
                Return _Item_Itvh
            End Get
            Set
                _Item_Itvh = value
            End Set
        End Property

        Public Property ValComissaoDir_Itvh As UAUADODB.Field
            Get
                Return _ValComissaoDir_Itvh
            End Get
            Set
                _ValComissaoDir_Itvh = value
            End Set
        End Property

        Public Property PorcentComissao_itvh As UAUADODB.Field
            Get
                Return _PorcentComissao_itvh
            End Get
            Set
                _PorcentComissao_itvh = value
            End Set
        End Property

        Public Property PorcentItem_itvh As UAUADODB.Field
            Get
                Return _PorcentItem_itvh
            End Get
            Set
                _PorcentItem_itvh = value
            End Set
        End Property

        Public Property UnicoItemDimob_itvh As UAUADODB.Field
            Get
                Return _UnicoItemDimob_itvh
            End Get
            Set
                _UnicoItemDimob_itvh = value
            End Set
        End Property

        Private _Empresa_Itvh As UAUADODB.Field
        Private _Obra_Itvh As UAUADODB.Field
        Private _NumVend_Itvh As UAUADODB.Field
        Private _NumVhist_Itvh As UAUADODB.Field
        Private _NumProdPsc_itvh As UAUADODB.Field
        Private _CodPerson_Itvh As UAUADODB.Field
        Private _ValProd_Itvh As UAUADODB.Field
        Private _QtdeProd_Itvh As UAUADODB.Field
        Private _Contrato_Itvh As UAUADODB.Field
        Private _Item_Itvh As UAUADODB.Field
        Private _ValComissaoDir_Itvh As UAUADODB.Field
        Private _PorcentComissao_itvh As UAUADODB.Field
        Private _PorcentItem_itvh As UAUADODB.Field
        Private _UnicoItemDimob_itvh As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Created with the entity and shared by all the typed and string properties; its slots start
    ''' as Nothing.
    ''' </summary>
    Private fields As MyFields = New MyFields

End Class
