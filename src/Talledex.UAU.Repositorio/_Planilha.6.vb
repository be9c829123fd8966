' Builds the aggregate and join parts of a query over this table's columns, pairing each column
' name with its typed entry from Parameters. AggregateClause hands out one cached
' AggregateParameter per column, taken from a TearOff object that adds a new one to the entity
' query on every read; AggregateClauseReset clears those caches and flushes the query together.
' JoinClause wraps one JoinParameter. AddJoinCondition finds or adds a condition keyed by column
' name, qualified by another clause's joined alias when one is given. The column properties cache
' one condition each through a lazily built TearOff until ClearJoinConditions empties both the
' conditions and the caches.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Planilha
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Aggregate Clause"
    Partial Public class AggregateClause

        ''' <summary>
        ''' Each column is cached on first read, because the TearOff getter adds a new parameter
        ''' to the query every time it is read. Reading DescrDetalhe_Pla twice here gives the
        ''' same parameter and one registration. Reading it twice on TearOff would register two.
        ''' </summary>
        Public ReadOnly Property DescrDetalhe_Pla() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' The cache is filled only while the field is Nothing. After
                ' AggregateClauseReset the next read registers the column again.
                If _DescrDetalhe_Pla_W Is Nothing Then
                    ' Only this first read reaches TearOff, so only this read adds
                    ' DescrDetalhe_Pla to the query. The object TearOff returns is the one this
                    ' field keeps and hands back for all later reads.
                    _DescrDetalhe_Pla_W = TearOff.DescrDetalhe_Pla
                End If
                ' Later reads return the stored object and leave the query untouched, so a loop
                ' that reads this property many times still leaves one DescrDetalhe_Pla entry in
                ' the aggregate list.
                Return _DescrDetalhe_Pla_W
            End Get
        End Property
        ''' <summary>
        ''' Same lazy caching as above. The parameter stays registered until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property CodCateg_Pla() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' The field is checked on every read, so the cache holds across any number of
                ' reads until AggregateClauseReset sets it back to Nothing.
                If _CodCateg_Pla_W Is Nothing Then
                    ' The TearOff getter of the same name pairs the column with
                    ' Parameters.CodCateg_Pla, a VarChar of length 30, so that is the definition
                    ' the cached parameter carries.
                    _CodCateg_Pla_W = TearOff.CodCateg_Pla
                End If
                Return _CodCateg_Pla_W
            End Get
        End Property
        ''' <summary>
        ''' Cached like the properties above. Because the property always returns the one cached
        ''' object, a second aggregate on this same column has to be read from TearOff directly
        ''' rather than through here.
        ''' </summary>
        Public ReadOnly Property ItemQtdeUnid_pla() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ItemQtdeUnid_pla_W Is Nothing Then
                    _ItemQtdeUnid_pla_W = TearOff.ItemQtdeUnid_pla
                End If
                ' After AggregateClauseReset this returns a new object, so a reference a caller
                ' kept from before the reset is no longer the one the query holds. Callers should
                ' read the property again after a reset instead of reusing old references.
                Return _ItemQtdeUnid_pla_W
            End Get
        End Property
        ''' <summary>
        ''' ItemPai_pla and Item_pla share the VarChar length 50 in Parameters, but each still gets
        ''' its own cached field and its own parameter here.
        ''' </summary>
        Public ReadOnly Property ItemPai_pla() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ItemPai_pla_W Is Nothing Then
                    _ItemPai_pla_W = TearOff.ItemPai_pla
                End If
                Return _ItemPai_pla_W
            End Get
        End Property
        ''' <summary>
        ''' AggregateClauseReset clears this field together with every other column, so dropping one
        ''' aggregate means the others wanted afterwards must be read again to be registered anew.
        ''' </summary>
        Public ReadOnly Property Agrupador_pla() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Agrupador_pla_W Is Nothing Then
                    _Agrupador_pla_W = TearOff.Agrupador_pla
                End If
                Return _Agrupador_pla_W
            End Get
        End Property
        ''' <summary>
        ''' Totalizador_pla uses the adDouble definition with precision 22 and scale 10 from
        ''' Parameters, the same shape as BDI_pla and the cost columns.
        ''' </summary>
        Public ReadOnly Property Totalizador_pla() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Totalizador_pla_W Is Nothing Then
                    _Totalizador_pla_W = TearOff.Totalizador_pla
                End If
                Return _Totalizador_pla_W
            End Get
        End Property
        ''' <summary>
        ''' Integrado_pla is a Bit column in Parameters, so the cached parameter for it is built
        ''' with size 0, the fixed-size form.
        ''' </summary>
        Public ReadOnly Property Integrado_pla() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Integrado_pla_W Is Nothing Then
                    _Integrado_pla_W = TearOff.Integrado_pla
                End If
                Return _Integrado_pla_W
            End Get
        End Property
        Public ReadOnly Property CodExternoInteg_pla() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CodExternoInteg_pla_W Is Nothing Then
                    _CodExternoInteg_pla_W = TearOff.CodExternoInteg_pla
                End If
                Return _CodExternoInteg_pla_W
            End Get
        End Property
        ''' <summary>
        ''' Num_pla maps to an Int parameter with size 0. It is the value that Insert in this class
        ''' returns from the info object after the base insert.
        ''' </summary>
        Public ReadOnly Property Num_pla() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Num_pla_W Is Nothing Then
                    _Num_pla_W = TearOff.Num_pla
                End If
                Return _Num_pla_W
            End Get
        End Property
        ''' <summary>
        ''' Same lazy caching as above. The parameter stays registered until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Predecessoras_pla() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Predecessoras_pla is a VarChar of length 255 in Parameters, the same length as
                ' Descr_pla.
                If _Predecessoras_pla_W Is Nothing Then
                    _Predecessoras_pla_W = TearOff.Predecessoras_pla
                End If
                Return _Predecessoras_pla_W
            End Get
        End Property

        ''' <summary>
        ''' Drops every cached aggregate column and empties the query's aggregate list, so the
        ''' next read of any column property in this clause registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Every column field is cleared here, including ones whose property is not read often,
        ' so none keeps a parameter from before the flush.
        _Empresa_pla_W = Nothing
        _Obra_pla_W = Nothing
        _NumOrca_pla_W = Nothing
        _Serv_pla_W = Nothing
        _Item_pla_W = Nothing
        _Descr_pla_W = Nothing
        _Unid_pla_W = Nothing
        _Prodeq_pla_W = Nothing
        _Custo_pla_W = Nothing
        _Qdade_pla_W = Nothing
        _Dini_pla_W = Nothing
        _Dfim_pla_W = Nothing
        _BDI_pla_W = Nothing
        _CustoPorcent_pla_W = Nothing
        _CustoUnitMao_pla_W = Nothing
        _CustoUnitEquip_pla_W = Nothing
        _CustoUnitMat_pla_W = Nothing
        _CustoUnitServ_pla_W = Nothing
        _CustoUnit_pla_W = Nothing
        _CustoTot_pla_W = Nothing
        _CustoUnitTrans_pla_W = Nothing
        _CivilPes_pla_W = Nothing
        ' _Anexos_Pla_W keeps the capital P of the column name Anexos_Pla. A column added to this
        ' clause needs its own field nulled in this list, or its property would keep returning a
        ' parameter the flush below drops.
        _Anexos_Pla_W = Nothing
        _DescrDetalhe_Pla_W = Nothing
        _CodCateg_Pla_W = Nothing
        _ItemQtdeUnid_pla_W = Nothing
        _ItemPai_pla_W = Nothing
        _Agrupador_pla_W = Nothing
        _Totalizador_pla_W = Nothing
        _Integrado_pla_W = Nothing
        _CodExternoInteg_pla_W = Nothing
        _Num_pla_W = Nothing
        _Predecessoras_pla_W = Nothing
            ' This flush must stay together with the nulling above. If the fields were nulled
            ' without it, the old parameters would stay in the query and the next reads would
            ' add second copies. If it ran without the nulling, the cached getters would hand
            ' back parameters the query no longer holds.
            Me._entity.Query.FlushAggregateParameters()

        End Sub


        ''' <summary>
        ''' Kept out of COM. Every property here creates and registers a new parameter on each
        ''' read, with no cache of its own.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffAggregateParameter

            ''' <summary>
            ''' The clause is kept so each new parameter can be added to that clause's entity
            ''' query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' The clause is not checked for Nothing here. A Nothing clause only fails at the
                ' first property read, when _clause._entity is reached and raises a null reference
                ' error.
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Each read builds a new AggregateParameter for the column name and adds it to the
            ''' query. Callers that want one aggregate per column should go through the cached
            ''' properties of AggregateClause.
            ''' </summary>
            Public ReadOnly Property Empresa_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The string is the column name and must match the name used by the
                    ' matching Parameters entry. A mismatch would aggregate one column while
                    ' binding another's parameter definition.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Empresa_pla", Parameters.Empresa_pla)
                    ' The parameter is added before it is returned, so later changes the
                    ' caller makes to it affect the query that already holds it.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Obra_pla is paired with a VarChar of length 5, the same definition
                    ' Parameters gives Unid_pla.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Obra_pla", Parameters.Obra_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumOrca_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Parameters.NumOrca_pla is a getter that calls CriaADODBAParameter on each
                    ' read, so every aggregate parameter built here gets its own ADODB parameter
                    ' object, in this case an Int of size 0, rather than sharing one.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumOrca_pla", Parameters.NumOrca_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Serv_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Serv_pla is paired with a VarChar of length 10. It is one of the five key
                    ' fields passed to the Delete overloads of this class.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Serv_pla", Parameters.Serv_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Item_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Item_pla is a VarChar of length 50. Reading this property twice adds two
                    ' aggregate entries for Item_pla, each with its own ADODB parameter.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Item_pla", Parameters.Item_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Descr_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Descr_pla takes a VarChar of length 255, while DescrDetalhe_Pla further down
                    ' takes 600.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Descr_pla", Parameters.Descr_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Unid_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Unid_pla", Parameters.Unid_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Prodeq_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Prodeq_pla uses the adDouble overload with precision 18 and scale 6, as does
                    ' Qdade_pla.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Prodeq_pla", Parameters.Prodeq_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Custo_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Custo_pla is paired with a one-character VarChar, not with the adDouble
                    ' shape used by the CustoUnit and CustoTot columns.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Custo_pla", Parameters.Custo_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Qdade_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Qdade_pla", Parameters.Qdade_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Dini_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Dini_pla and Dfim_pla are DateTime parameters with size 0, the fixed-size
                    ' form.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Dini_pla", Parameters.Dini_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Dfim_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Dfim_pla", Parameters.Dfim_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property BDI_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' BDI_pla is paired with adDouble at precision 22 and scale 10, so a value
                    ' such as 1.25 fits with room for ten decimal places.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("BDI_pla", Parameters.BDI_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CustoPorcent_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CustoPorcent_pla", Parameters.CustoPorcent_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CustoUnitMao_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The CustoUnit columns for Mao, Equip, Mat, Serv and Trans, together with
                    ' CustoUnit_pla and CustoTot_pla, all use that same adDouble definition with
                    ' precision 22 and scale 10.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CustoUnitMao_pla", Parameters.CustoUnitMao_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CustoUnitEquip_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CustoUnitEquip_pla", Parameters.CustoUnitEquip_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CustoUnitMat_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CustoUnitMat_pla", Parameters.CustoUnitMat_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CustoUnitServ_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CustoUnitServ_pla", Parameters.CustoUnitServ_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CustoUnit_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CustoUnit_pla", Parameters.CustoUnit_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CustoTot_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CustoTot_pla", Parameters.CustoTot_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CustoUnitTrans_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CustoUnitTrans_pla", Parameters.CustoUnitTrans_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CivilPes_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' CivilPes_pla and Anexos_Pla both map to TinyInt with size 0.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CivilPes_pla", Parameters.CivilPes_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Anexos_Pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The column string keeps the capital P of Anexos_Pla. It must match the name
                    ' in PlanilhaColumnNames and the one GetInfoData passes to IsColumnNull.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Anexos_Pla", Parameters.Anexos_Pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DescrDetalhe_Pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' DescrDetalhe_Pla is the longest text column here, a VarChar of length 600.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DescrDetalhe_Pla", Parameters.DescrDetalhe_Pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodCateg_Pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' CodCateg_Pla is a VarChar of length 30 and also keeps the capital P in its
                    ' column string.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodCateg_Pla", Parameters.CodCateg_Pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ItemQtdeUnid_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' ItemQtdeUnid_pla is a Bit column. Agrupador_pla and Integrado_pla further
                    ' down are built the same way.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ItemQtdeUnid_pla", Parameters.ItemQtdeUnid_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ItemPai_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' ItemPai_pla is paired with the same VarChar 50 definition as Item_pla, so
                    ' the two columns accept values of the same length.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ItemPai_pla", Parameters.ItemPai_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Agrupador_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Agrupador_pla", Parameters.Agrupador_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Totalizador_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Totalizador_pla is numeric, adDouble at precision 22 and scale 10, even
                    ' though its neighbours Agrupador_pla and Integrado_pla are Bit.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Totalizador_pla", Parameters.Totalizador_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Integrado_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Integrado_pla", Parameters.Integrado_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodExternoInteg_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodExternoInteg_pla", Parameters.CodExternoInteg_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Num_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Num_pla is paired with an Int parameter of size 0, the same type as
                    ' NumOrca_pla.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Num_pla", Parameters.Num_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Same pattern as the properties above: a new parameter is registered on every
            ''' read.
            ''' </summary>
            Public ReadOnly Property Predecessoras_pla() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Predecessoras_pla has a VarChar of length 255, the same as Descr_pla.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Predecessoras_pla", Parameters.Predecessoras_pla)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and used only to reach the entity query.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
    End Class
#End Region	

#Region "JoinClause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public class JoinClause 

  ''' <summary>
  ''' All join conditions and result columns of this clause are stored on this
  ''' JoinParameter. This class holds no list of its own apart from the per-column cache.
  ''' </summary>
  Public Sub New (ByVal JParameter as Talledex.UAU.DAL.JoinParameter)
  	' This JoinParameter is also what another clause reaches through FromJoinClause._joinparameter
  	' in AddJoinCondition, where its JoinedAlias qualifies the column name.
  	_joinparameter = JParameter
  End Sub

        ''' <summary>
        ''' The TearOff object is created once per clause and reused, and it shares this
        ''' clause's JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Building the TearOff lazily means a clause that never reads a column property
                ' never creates one.
                If _tearOff Is Nothing Then
                    ' ClearJoinConditions does not touch _tearOff, so the same TearOff object
                    ' serves both before and after the conditions are cleared.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column is taken from the joined table and added to the result of the join, not
        ''' to this table's own columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed on as given, with no "@" removed, unlike the key built in
            ' AddJoinCondition. The form it must take is decided by the JoinParameter.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes only the result columns taken from the joined table. The join conditions
        ''' stay.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The join conditions and the per-column cache fields stay as they are, so the column
            ' properties keep returning the same JoinCondition objects after this call.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary of the JoinParameter and sets the per-column
        ''' fields of this class back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the dictionary and the cache fields in one method keeps them in step. A
            ' field left set would hand back a condition the dictionary no longer holds, while a
            ' later AddJoinCondition for that key would build a second, separate condition.
            _joinparameter.JoinConditions.Clear()
            ' ClearJoinConditions is Protected, so only this class and classes derived from it can
            ' reset the conditions. Outside callers have ClearResultColumn, which leaves the
            ' conditions alone.
            _Empresa_pla_J = Nothing
            _Obra_pla_J = Nothing
            _NumOrca_pla_J = Nothing
            _Serv_pla_J = Nothing
            _Item_pla_J = Nothing
            _Descr_pla_J = Nothing
            _Unid_pla_J = Nothing
            _Prodeq_pla_J = Nothing
            _Custo_pla_J = Nothing
            _Qdade_pla_J = Nothing
            _Dini_pla_J = Nothing
            _Dfim_pla_J = Nothing
            _BDI_pla_J = Nothing
            _CustoPorcent_pla_J = Nothing
            _CustoUnitMao_pla_J = Nothing
            _CustoUnitEquip_pla_J = Nothing
            _CustoUnitMat_pla_J = Nothing
            _CustoUnitServ_pla_J = Nothing
            _CustoUnit_pla_J = Nothing
            _CustoTot_pla_J = Nothing
            _CustoUnitTrans_pla_J = Nothing
            _CivilPes_pla_J = Nothing
            _Anexos_Pla_J = Nothing
            _DescrDetalhe_Pla_J = Nothing
            _CodCateg_Pla_J = Nothing
            _ItemQtdeUnid_pla_J = Nothing
            _ItemPai_pla_J = Nothing
            _Agrupador_pla_J = Nothing
            _Totalizador_pla_J = Nothing
            _Integrado_pla_J = Nothing
            _CodExternoInteg_pla_J = Nothing
            _Num_pla_J = Nothing
            ' The fields for Num_pla and Predecessoras_pla are cleared here too, so each declared
            ' _J field has a matching line in this list.
            _Predecessoras_pla_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or adds the join condition for one column, keyed by its name. When
        ''' FromJoinClause is given, the column is qualified with that clause's joined alias, so
        ''' the same column name from two different joined tables gives two different
        ''' conditions.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _Planilha.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            ' Each branch below assigns where, so it is set before the Return on every path that
            ' does not throw.
            Dim where As Talledex.UAU.DAL.JoinCondition
            ' name serves both as the dictionary key and as the first argument of a new
            ' JoinCondition, so for conditions made here the key and the condition's name agree.
            ' For alias "P" and "@Item_pla" the key "[P].[Item_pla]" differs from the bare
            ' "Item_pla", so both can be stored at once.
            Dim name As String

            ' Without a source clause the key is the bare column name. For a parameter named
            ' "@Obra_pla" the key is "Obra_pla".
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name, not only a leading one.
                name = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is alias and column, each bracketed. For alias
                ' "P" and parameter "@Obra_pla" the key is "[P].[Obra_pla]".
                name = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A second call with the same key returns the condition already stored and adds
            ' nothing. The ColumnParameter of that later call is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(name) Then
                ' Operand is ignored on this path too. A condition first made with Equal stays
                ' Equal even when a later call for the same key passes a different operand.
                where = _joinparameter.JoinConditions(name)
            Else
                ' A new condition is built with an empty string and Operand as its third and
                ' fourth arguments, False as its fifth, and Nothing for the last two. It is
                ' then added through AddJoinCondition so it lands under the key built above.
                where = new Talledex.UAU.DAL.JoinCondition(name, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The new condition keeps this call's ColumnParameter, so a key first made from
                ' Parameters.Obra_pla carries a VarChar of length 5 from then on.
                _joinparameter.AddJoinCondition(where)
            End If

            ' For a repeated key the result is what JoinConditions holds under that key. For a new
            ' key it is the condition just handed to AddJoinCondition.
            Return where
        End Function

        ''' <summary>
        ''' The condition for this column is fetched through TearOff once and cached. Later
        ''' reads return the same JoinCondition object until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Empresa_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The cache is filled only while the field is Nothing.
                If (_Empresa_pla_J  Is Nothing) Then
                    ' A dictionary emptied by code other than ClearJoinConditions leaves this
                    ' field holding the old condition, because the cache is refilled only while
                    ' the field is Nothing.
                    _Empresa_pla_J  = TearOff.Empresa_pla
                End If
                ' The cast keeps the declared return type as JoinCondition.
                Return CType(_Empresa_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_pla: one JoinCondition per clause for this column.
        ''' </summary>
        Public ReadOnly Property Obra_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Obra_pla_J  Is Nothing) Then
                    ' If TearOff gave back Nothing, the field would stay Nothing and the next read
                    ' would ask TearOff again.
                    _Obra_pla_J  = TearOff.Obra_pla
                End If
                ' A CType to the field's own declared type does no conversion, so the stored
                ' object, or Nothing, comes back as it is.
                Return CType(_Obra_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property NumOrca_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_NumOrca_pla_J  Is Nothing) Then
                    ' Each JoinClause has its own fields, so reading NumOrca_pla on two clauses
                    ' gives two cached conditions, one for each JoinParameter.
                    _NumOrca_pla_J  = TearOff.NumOrca_pla
                End If
                Return CType(_NumOrca_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Serv_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Serv_pla_J  Is Nothing) Then
                    _Serv_pla_J  = TearOff.Serv_pla
                End If
                Return CType(_Serv_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Item_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Item_pla_J  Is Nothing) Then
                    ' Item_pla is the last of the five key columns that the Delete overloads and
                    ' FindByPrimaryKey are given in this class. The four properties above it are
                    ' the other key columns.
                    _Item_pla_J  = TearOff.Item_pla
                End If
                Return CType(_Item_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Descr_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Descr_pla_J  Is Nothing) Then
                    _Descr_pla_J  = TearOff.Descr_pla
                End If
                Return CType(_Descr_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Unid_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Unid_pla_J  Is Nothing) Then
                    _Unid_pla_J  = TearOff.Unid_pla
                End If
                Return CType(_Unid_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Prodeq_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Prodeq_pla_J  Is Nothing) Then
                    _Prodeq_pla_J  = TearOff.Prodeq_pla
                End If
                Return CType(_Prodeq_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_pla: one JoinCondition per clause for this column.
        ''' </summary>
        Public ReadOnly Property Custo_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Custo_pla_J  Is Nothing) Then
                    _Custo_pla_J  = TearOff.Custo_pla
                End If
                Return CType(_Custo_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Qdade_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Qdade_pla_J  Is Nothing) Then
                    _Qdade_pla_J  = TearOff.Qdade_pla
                End If
                Return CType(_Qdade_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Dini_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Dini_pla_J  Is Nothing) Then
                    _Dini_pla_J  = TearOff.Dini_pla
                End If
                Return CType(_Dini_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Dfim_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Dfim_pla_J  Is Nothing) Then
                    _Dfim_pla_J  = TearOff.Dfim_pla
                End If
                Return CType(_Dfim_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property BDI_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_BDI_pla_J  Is Nothing) Then
                    ' BDI_pla and the cost columns that follow each have their own field, so
                    ' conditions on several of them can be held on one clause at the same time.
                    _BDI_pla_J  = TearOff.BDI_pla
                End If
                Return CType(_BDI_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property CustoPorcent_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_CustoPorcent_pla_J  Is Nothing) Then
                    _CustoPorcent_pla_J  = TearOff.CustoPorcent_pla
                End If
                Return CType(_CustoPorcent_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property CustoUnitMao_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_CustoUnitMao_pla_J  Is Nothing) Then
                    _CustoUnitMao_pla_J  = TearOff.CustoUnitMao_pla
                End If
                Return CType(_CustoUnitMao_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property CustoUnitEquip_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_CustoUnitEquip_pla_J  Is Nothing) Then
                    _CustoUnitEquip_pla_J  = TearOff.CustoUnitEquip_pla
                End If
                Return CType(_CustoUnitEquip_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property CustoUnitMat_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_CustoUnitMat_pla_J  Is Nothing) Then
                    _CustoUnitMat_pla_J  = TearOff.CustoUnitMat_pla
                End If
                Return CType(_CustoUnitMat_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property CustoUnitServ_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_CustoUnitServ_pla_J  Is Nothing) Then
                    _CustoUnitServ_pla_J  = TearOff.CustoUnitServ_pla
                End If
                Return CType(_CustoUnitServ_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property CustoUnit_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_CustoUnit_pla_J  Is Nothing) Then
                    _CustoUnit_pla_J  = TearOff.CustoUnit_pla
                End If
                Return CType(_CustoUnit_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property CustoTot_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_CustoTot_pla_J  Is Nothing) Then
                    _CustoTot_pla_J  = TearOff.CustoTot_pla
                End If
                Return CType(_CustoTot_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property CustoUnitTrans_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_CustoUnitTrans_pla_J  Is Nothing) Then
                    _CustoUnitTrans_pla_J  = TearOff.CustoUnitTrans_pla
                End If
                Return CType(_CustoUnitTrans_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property CivilPes_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_CivilPes_pla_J  Is Nothing) Then
                    _CivilPes_pla_J  = TearOff.CivilPes_pla
                End If
                Return CType(_CivilPes_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Anexos_Pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Anexos_Pla_J  Is Nothing) Then
                    ' The field name _Anexos_Pla_J keeps the capital P of the column, as do
                    ' _DescrDetalhe_Pla_J and _CodCateg_Pla_J.
                    _Anexos_Pla_J  = TearOff.Anexos_Pla
                End If
                Return CType(_Anexos_Pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property DescrDetalhe_Pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_DescrDetalhe_Pla_J  Is Nothing) Then
                    _DescrDetalhe_Pla_J  = TearOff.DescrDetalhe_Pla
                End If
                Return CType(_DescrDetalhe_Pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property CodCateg_Pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_CodCateg_Pla_J  Is Nothing) Then
                    _CodCateg_Pla_J  = TearOff.CodCateg_Pla
                End If
                Return CType(_CodCateg_Pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property ItemQtdeUnid_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_ItemQtdeUnid_pla_J  Is Nothing) Then
                    _ItemQtdeUnid_pla_J  = TearOff.ItemQtdeUnid_pla
                End If
                Return CType(_ItemQtdeUnid_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property ItemPai_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_ItemPai_pla_J  Is Nothing) Then
                    _ItemPai_pla_J  = TearOff.ItemPai_pla
                End If
                Return CType(_ItemPai_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Agrupador_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Agrupador_pla_J  Is Nothing) Then
                    _Agrupador_pla_J  = TearOff.Agrupador_pla
                End If
                Return CType(_Agrupador_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Totalizador_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Totalizador_pla_J  Is Nothing) Then
                    _Totalizador_pla_J  = TearOff.Totalizador_pla
                End If
                Return CType(_Totalizador_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        Public ReadOnly Property Integrado_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_Integrado_pla_J  Is Nothing) Then
                    ' The condition for Integrado_pla is cached like the rest, and nothing in this
                    ' getter depends on its Bit type.
                    _Integrado_pla_J  = TearOff.Integrado_pla
                End If
                Return CType(_Integrado_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_pla: one JoinCondition per clause for this column.
        ''' </summary>
        Public ReadOnly Property CodExternoInteg_pla() As Talledex.UAU.DAL.JoinCondition
            Get
                If (_CodExternoInteg_pla_J  Is Nothing) Then
                    _CodExternoInteg_pla_J  = TearOff.CodExternoInteg_pla
                End If
                Return CType(_CodExternoInteg_pla_J, Talledex.UAU.DAL.JoinCondition)
            End Get
        End Property

        ''' <summary>
        ''' Each field holds the condition for one column after its first read and stays Nothing
        ''' until then.
        ''' </summary>
        Private _Empresa_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' Every field here has a line in ClearJoinConditions. A field added to this list without a
        ''' matching line there would keep its condition after the dictionary is emptied.
        ''' </summary>
        Private _Obra_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumOrca_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Serv_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Item_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Descr_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Unid_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Prodeq_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Custo_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Qdade_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Dini_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Dfim_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _BDI_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CustoPorcent_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CustoUnitMao_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CustoUnitEquip_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CustoUnitMat_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CustoUnitServ_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CustoUnit_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CustoTot_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CustoUnitTrans_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CivilPes_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Anexos_Pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DescrDetalhe_Pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodCateg_Pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ItemQtdeUnid_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ItemPai_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Agrupador_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Totalizador_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Integrado_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodExternoInteg_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Num_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Predecessoras_pla_J as Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Set only in the constructor. Every method of this clause writes to it.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' Created on the first read of TearOff and then reused for the life of the clause.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class
#End Region	

End Class
