' Builds per-column filter and aggregate objects for queries over the _InsumosGeral entity. In
' WhereClause.TearOffWhereParameter, each property read creates a new equality WhereParameter from
' a column name and its Parameters entry, registers it on the entity's Query under the entity's
' QuerySource, and returns that same object. Nothing there is cached, so each read adds one more
' condition. AggregateClause keeps the entity passed to its constructor and builds one
' TearOffAggregateParameter only when first needed. It caches each column's AggregateParameter in
' a private field on first read, so later reads return that object without going back to the
' tear-off.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _InsumosGeral
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Gives an equality filter on the UsrAlt_ins column. The getter has a side effect:
            ''' each read, even one whose result is ignored, appends a condition to the entity's
            ''' query.
            ''' </summary>
            Public ReadOnly Property UsrAlt_ins() As WhereParameter
                Get
                    ' The string names the column, Parameters.UsrAlt_ins supplies the parameter
                    ' object bound to it, and Operand.Equal makes the test an equality comparison.
                    Dim where As WhereParameter = New WhereParameter("UsrAlt_ins", Parameters.UsrAlt_ins, WhereParameter.Operand.Equal)
                    ' The condition is registered before it is returned, so it is already part of
                    ' the query even if the caller discards the result. The entity's QuerySource
                    ' is passed along with it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returns the same instance just handed to the query rather than a copy. Two
                    ' reads of this property register two separate conditions on UsrAlt_ins.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an equality filter on Anexos_ins, following the steps of
            ''' UsrAlt_ins above. It makes a new object and a new query entry on every read.
            ''' </summary>
            Public ReadOnly Property Anexos_ins() As WhereParameter
                Get
                    ' Column name and Parameters member share the spelling Anexos_ins. Changing
                    ' one without the other would pair the condition with a different parameter.
                    Dim where As WhereParameter = New WhereParameter("Anexos_ins", Parameters.Anexos_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CodTipoNet_ins. Each read appends one more condition to the
            ''' entity's query.
            ''' </summary>
            Public ReadOnly Property CodTipoNet_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodTipoNet_ins", Parameters.CodTipoNet_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CodDeprec_ins, registered through the entity reached via _clause,
            ''' as in every property of this class.
            ''' </summary>
            Public ReadOnly Property CodDeprec_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodDeprec_ins", Parameters.CodDeprec_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodGrupo_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodGrupo_Ins", Parameters.CodGrupo_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on Patrimonio_Ins. Reading it three times while building a query
            ''' leaves three Patrimonio_Ins conditions registered.
            ''' </summary>
            Public ReadOnly Property Patrimonio_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Patrimonio_Ins", Parameters.Patrimonio_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on Preco_ins. The operand is fixed at Equal here, so range tests
            ''' cannot come from this getter as written.
            ''' </summary>
            Public ReadOnly Property Preco_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Preco_ins", Parameters.Preco_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on Dtcot_ins, built and registered like the others.
            ''' </summary>
            Public ReadOnly Property Dtcot_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Dtcot_ins", Parameters.Dtcot_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on Moeda_ins. Its value comes from Parameters.Moeda_ins, not from
            ''' any argument, because the property takes none.
            ''' </summary>
            Public ReadOnly Property Moeda_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Moeda_ins", Parameters.Moeda_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on PrecoImProd_ins. The getter creates the condition and registers
            ''' it in the same call.
            ''' </summary>
            Public ReadOnly Property PrecoImProd_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PrecoImProd_ins", Parameters.PrecoImProd_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on PorServ_Ins. The column string keeps the property's capital I.
            ''' </summary>
            Public ReadOnly Property PorServ_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorServ_Ins", Parameters.PorServ_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CapAplic_Ins. Like the rest, each read adds a new condition
            ''' rather than reusing an earlier one.
            ''' </summary>
            Public ReadOnly Property CapAplic_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapAplic_Ins", Parameters.CapAplic_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on QtdeEstMin_Ins. The pairing with QtdeEstMax_Ins below is not
            ''' enforced; each adds its own independent condition.
            ''' </summary>
            Public ReadOnly Property QtdeEstMin_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeEstMin_Ins", Parameters.QtdeEstMin_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on QtdeEstMax_Ins, registered on the same query as any other filters
            ''' read from this clause.
            ''' </summary>
            Public ReadOnly Property QtdeEstMax_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeEstMax_Ins", Parameters.QtdeEstMax_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CodLocArm_Ins.
            ''' </summary>
            Public ReadOnly Property CodLocArm_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodLocArm_Ins", Parameters.CodLocArm_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on NCM_Ins. Name and Parameters member are used exactly as spelled.
            ''' </summary>
            Public ReadOnly Property NCM_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NCM_Ins", Parameters.NCM_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on IndUtilizacaoBem_ins.
            ''' </summary>
            Public ReadOnly Property IndUtilizacaoBem_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndUtilizacaoBem_ins", Parameters.IndUtilizacaoBem_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CapEstorno_ins. Each read registers another condition on the
            ''' query.
            ''' </summary>
            Public ReadOnly Property CapEstorno_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapEstorno_ins", Parameters.CapEstorno_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on ControlaPrecoMeta_Ins.
            ''' </summary>
            Public ReadOnly Property ControlaPrecoMeta_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ControlaPrecoMeta_Ins", Parameters.ControlaPrecoMeta_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CapacTrabEquip_ins.
            ''' </summary>
            Public ReadOnly Property CapacTrabEquip_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapacTrabEquip_ins", Parameters.CapacTrabEquip_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CodMarcPat_Ins, registered under the entity's QuerySource.
            ''' </summary>
            Public ReadOnly Property CodMarcPat_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodMarcPat_Ins", Parameters.CodMarcPat_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on ItemManutPat_Ins.
            ''' </summary>
            Public ReadOnly Property ItemManutPat_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ItemManutPat_Ins", Parameters.ItemManutPat_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CodSubGrPat_Ins.
            ''' </summary>
            Public ReadOnly Property CodSubGrPat_Ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodSubGrPat_Ins", Parameters.CodSubGrPat_Ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on NumApi_ins. Each read creates a new WhereParameter.
            ''' </summary>
            Public ReadOnly Property NumApi_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumApi_ins", Parameters.NumApi_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CEST_ins.
            ''' </summary>
            Public ReadOnly Property CEST_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CEST_ins", Parameters.CEST_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CapTransacaoFin_ins.
            ''' </summary>
            Public ReadOnly Property CapTransacaoFin_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapTransacaoFin_ins", Parameters.CapTransacaoFin_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CategMovFin_ins. Reading it while inspecting the clause still
            ''' changes the query.
            ''' </summary>
            Public ReadOnly Property CategMovFin_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CategMovFin_ins", Parameters.CategMovFin_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on PorcTolEntrega_ins.
            ''' </summary>
            Public ReadOnly Property PorcTolEntrega_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcTolEntrega_ins", Parameters.PorcTolEntrega_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on PorcTotPrecoUnit_ins. This is separate from the
            ''' PorcTotPrecoUnitReducao_ins filter below, even though the names share a prefix.
            ''' </summary>
            Public ReadOnly Property PorcTotPrecoUnit_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcTotPrecoUnit_ins", Parameters.PorcTotPrecoUnit_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on PorcTotPrecoUnitReducao_ins, the last tear-off in this class.
            ''' Like all of them, it registers the condition before returning it.
            ''' </summary>
            Public ReadOnly Property PorcTotPrecoUnitReducao_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcTotPrecoUnitReducao_ins", Parameters.PorcTotPrecoUnitReducao_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class

#End Region	' TearOffWhereParameter

    End Class

#End Region

#Region "Aggregate Clause"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Binds the clause to one entity. The tear-off is not created here; that waits for the
        ''' first read of TearOff.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity is kept for the lifetime of this clause and is never replaced after
            ' construction.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Builds the shared TearOffAggregateParameter on first read and returns the same instance
        ''' after that.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter

            Get
                ' A Nothing check makes the creation lazy, so a clause whose column properties are
                ' never read never allocates a tear-off.
                If (_tearOff Is Nothing) Then
                    ' Passes Me so the tear-off is tied to this clause rather than to a new one.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get

        End Property

        ''' <summary>
        ''' Returns the Cod_ins aggregate parameter, asking the tear-off for it only once. For
        ''' example, reading Cod_ins three times calls TearOff.Cod_ins once and returns one object
        ''' three times.
        ''' </summary>
        Public ReadOnly Property Cod_ins() As AggregateParameter
            Get
                ' If the tear-off ever returned Nothing, this test would stay true and the
                ' tear-off would be asked again on every read.
                If (_Cod_ins_W Is Nothing) Then
                    ' Reading TearOff here may create the tear-off, so the first column read
                    ' triggers both allocations.
                    _Cod_ins_W = TearOff.Cod_ins
                End If
                Return _Cod_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Descr_ins. It is filled from the tear-off on first read
        ''' and reused afterwards.
        ''' </summary>
        Public ReadOnly Property Descr_ins() As AggregateParameter
            Get
                If (_Descr_ins_W Is Nothing) Then
                    _Descr_ins_W = TearOff.Descr_ins
                End If
                Return _Descr_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Unid_ins, stored in _Unid_ins_W.
        ''' </summary>
        Public ReadOnly Property Unid_ins() As AggregateParameter
            Get
                If (_Unid_ins_W Is Nothing) Then
                    _Unid_ins_W = TearOff.Unid_ins
                End If
                Return _Unid_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Conf_ins. Later reads skip the tear-off entirely.
        ''' </summary>
        Public ReadOnly Property Conf_ins() As AggregateParameter
            Get
                If (_Conf_ins_W Is Nothing) Then
                    _Conf_ins_W = TearOff.Conf_ins
                End If
                Return _Conf_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for QuemCad_ins.
        ''' </summary>
        Public ReadOnly Property QuemCad_ins() As AggregateParameter
            Get
                If (_QuemCad_ins_W Is Nothing) Then
                    _QuemCad_ins_W = TearOff.QuemCad_ins
                End If
                Return _QuemCad_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for AtInat_ins, filled lazily like the others.
        ''' </summary>
        Public ReadOnly Property AtInat_ins() As AggregateParameter
            Get
                If (_AtInat_ins_W Is Nothing) Then
                    _AtInat_ins_W = TearOff.AtInat_ins
                End If
                Return _AtInat_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Tvenc_ins. Its cache is separate from NTVenc_ins below.
        ''' </summary>
        Public ReadOnly Property Tvenc_ins() As AggregateParameter
            Get
                If (_Tvenc_ins_W Is Nothing) Then
                    _Tvenc_ins_W = TearOff.Tvenc_ins
                End If
                Return _Tvenc_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Compra_ins. Its cache is separate from Tcompra_ins and
        ''' NCompra_ins.
        ''' </summary>
        Public ReadOnly Property Compra_ins() As AggregateParameter
            Get
                If (_Compra_ins_W Is Nothing) Then
                    _Compra_ins_W = TearOff.Compra_ins
                End If
                Return _Compra_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Antec_ins.
        ''' </summary>
        Public ReadOnly Property Antec_ins() As AggregateParameter
            Get
                If (_Antec_ins_W Is Nothing) Then
                    _Antec_ins_W = TearOff.Antec_ins
                End If
                Return _Antec_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Util_ins.
        ''' </summary>
        Public ReadOnly Property Util_ins() As AggregateParameter
            Get
                If (_Util_ins_W Is Nothing) Then
                    _Util_ins_W = TearOff.Util_ins
                End If
                Return _Util_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Est_ins. It is filled from TearOff.Est_ins on first
        ''' access.
        ''' </summary>
        Public ReadOnly Property Est_ins() As AggregateParameter
            Get
                If (_Est_ins_W Is Nothing) Then
                    _Est_ins_W = TearOff.Est_ins
                End If
                Return _Est_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for TPagto_ins.
        ''' </summary>
        Public ReadOnly Property TPagto_ins() As AggregateParameter
            Get
                If (_TPagto_ins_W Is Nothing) Then
                    _TPagto_ins_W = TearOff.TPagto_ins
                End If
                Return _TPagto_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Categ_ins.
        ''' </summary>
        Public ReadOnly Property Categ_ins() As AggregateParameter
            Get
                If (_Categ_ins_W Is Nothing) Then
                    _Categ_ins_W = TearOff.Categ_ins
                End If
                Return _Categ_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for G1G2_ins.
        ''' </summary>
        Public ReadOnly Property G1G2_ins() As AggregateParameter
            Get
                If (_G1G2_ins_W Is Nothing) Then
                    _G1G2_ins_W = TearOff.G1G2_ins
                End If
                Return _G1G2_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Cap_ins.
        ''' </summary>
        Public ReadOnly Property Cap_ins() As AggregateParameter
            Get
                If (_Cap_ins_W Is Nothing) Then
                    _Cap_ins_W = TearOff.Cap_ins
                End If
                Return _Cap_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Mao_ins.
        ''' </summary>
        Public ReadOnly Property Mao_ins() As AggregateParameter
            Get
                If (_Mao_ins_W Is Nothing) Then
                    _Mao_ins_W = TearOff.Mao_ins
                End If
                Return _Mao_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Encargo_ins. Each column keeps its own cache field, so
        ''' reading one never fills another.
        ''' </summary>
        Public ReadOnly Property Encargo_ins() As AggregateParameter
            Get
                If (_Encargo_ins_W Is Nothing) Then
                    _Encargo_ins_W = TearOff.Encargo_ins
                End If
                Return _Encargo_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Tcompra_ins.
        ''' </summary>
        Public ReadOnly Property Tcompra_ins() As AggregateParameter
            Get
                If (_Tcompra_ins_W Is Nothing) Then
                    _Tcompra_ins_W = TearOff.Tcompra_ins
                End If
                Return _Tcompra_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for NTVenc_ins.
        ''' </summary>
        Public ReadOnly Property NTVenc_ins() As AggregateParameter
            Get
                If (_NTVenc_ins_W Is Nothing) Then
                    _NTVenc_ins_W = TearOff.NTVenc_ins
                End If
                Return _NTVenc_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Tipo_ins.
        ''' </summary>
        Public ReadOnly Property Tipo_ins() As AggregateParameter
            Get
                If (_Tipo_ins_W Is Nothing) Then
                    _Tipo_ins_W = TearOff.Tipo_ins
                End If
                Return _Tipo_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for NCompra_ins.
        ''' </summary>
        Public ReadOnly Property NCompra_ins() As AggregateParameter
            Get
                If (_NCompra_ins_W Is Nothing) Then
                    _NCompra_ins_W = TearOff.NCompra_ins
                End If
                Return _NCompra_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for DtVenc_ins.
        ''' </summary>
        Public ReadOnly Property DtVenc_ins() As AggregateParameter
            Get
                If (_DtVenc_ins_W Is Nothing) Then
                    _DtVenc_ins_W = TearOff.DtVenc_ins
                End If
                Return _DtVenc_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for DataCad_ins.
        ''' </summary>
        Public ReadOnly Property DataCad_ins() As AggregateParameter
            Get
                If (_DataCad_ins_W Is Nothing) Then
                    _DataCad_ins_W = TearOff.DataCad_ins
                End If
                Return _DataCad_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for DataAlt_ins.
        ''' </summary>
        Public ReadOnly Property DataAlt_ins() As AggregateParameter
            Get
                If (_DataAlt_ins_W Is Nothing) Then
                    _DataAlt_ins_W = TearOff.DataAlt_ins
                End If
                Return _DataAlt_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for UsrAlt_ins. Unlike the WhereClause tear-off property of
        ''' the same name, repeated reads here return one object.
        ''' </summary>
        Public ReadOnly Property UsrAlt_ins() As AggregateParameter
            Get
                If (_UsrAlt_ins_W Is Nothing) Then
                    _UsrAlt_ins_W = TearOff.UsrAlt_ins
                End If
                Return _UsrAlt_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Anexos_ins.
        ''' </summary>
        Public ReadOnly Property Anexos_ins() As AggregateParameter
            Get
                If (_Anexos_ins_W Is Nothing) Then
                    _Anexos_ins_W = TearOff.Anexos_ins
                End If
                Return _Anexos_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for CodTipoNet_ins.
        ''' </summary>
        Public ReadOnly Property CodTipoNet_ins() As AggregateParameter
            Get
                If (_CodTipoNet_ins_W Is Nothing) Then
                    _CodTipoNet_ins_W = TearOff.CodTipoNet_ins
                End If
                Return _CodTipoNet_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for CodDeprec_ins.
        ''' </summary>
        Public ReadOnly Property CodDeprec_ins() As AggregateParameter
            Get
                If (_CodDeprec_ins_W Is Nothing) Then
                    _CodDeprec_ins_W = TearOff.CodDeprec_ins
                End If
                Return _CodDeprec_ins_W
            End Get
        End Property

        Public ReadOnly Property CodGrupo_Ins() As AggregateParameter
            Get
                If (_CodGrupo_Ins_W Is Nothing) Then
                    _CodGrupo_Ins_W = TearOff.CodGrupo_Ins
                End If
                Return _CodGrupo_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Patrimonio_Ins.
        ''' </summary>
        Public ReadOnly Property Patrimonio_Ins() As AggregateParameter
            Get
                If (_Patrimonio_Ins_W Is Nothing) Then
                    _Patrimonio_Ins_W = TearOff.Patrimonio_Ins
                End If
                Return _Patrimonio_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Preco_ins.
        ''' </summary>
        Public ReadOnly Property Preco_ins() As AggregateParameter
            Get
                If (_Preco_ins_W Is Nothing) Then
                    _Preco_ins_W = TearOff.Preco_ins
                End If
                Return _Preco_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Dtcot_ins.
        ''' </summary>
        Public ReadOnly Property Dtcot_ins() As AggregateParameter
            Get
                If (_Dtcot_ins_W Is Nothing) Then
                    _Dtcot_ins_W = TearOff.Dtcot_ins
                End If
                Return _Dtcot_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for Moeda_ins.
        ''' </summary>
        Public ReadOnly Property Moeda_ins() As AggregateParameter
            Get
                If (_Moeda_ins_W Is Nothing) Then
                    _Moeda_ins_W = TearOff.Moeda_ins
                End If
                Return _Moeda_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for PrecoImProd_ins.
        ''' </summary>
        Public ReadOnly Property PrecoImProd_ins() As AggregateParameter
            Get
                If (_PrecoImProd_ins_W Is Nothing) Then
                    _PrecoImProd_ins_W = TearOff.PrecoImProd_ins
                End If
                Return _PrecoImProd_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for PorServ_Ins. It follows the same pattern: check the
        ''' field, fill it from the tear-off once, then return it.
        ''' </summary>
        Public ReadOnly Property PorServ_Ins() As AggregateParameter
            Get
                If (_PorServ_Ins_W Is Nothing) Then
                    _PorServ_Ins_W = TearOff.PorServ_Ins
                End If
                Return _PorServ_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for per-column AggregateParameter objects. Each starts as Nothing, and a
        ''' property above fills its slot on first read and returns that object afterwards.
        ''' </summary>
        Private _Cod_ins_W As AggregateParameter = Nothing
        Private _Descr_ins_W As AggregateParameter = Nothing
        Private _Unid_ins_W As AggregateParameter = Nothing
        Private _Conf_ins_W As AggregateParameter = Nothing
        Private _QuemCad_ins_W As AggregateParameter = Nothing
        Private _AtInat_ins_W As AggregateParameter = Nothing
        Private _Tvenc_ins_W As AggregateParameter = Nothing
        Private _Compra_ins_W As AggregateParameter = Nothing
        Private _Antec_ins_W As AggregateParameter = Nothing
        Private _Util_ins_W As AggregateParameter = Nothing
        Private _Est_ins_W As AggregateParameter = Nothing
        Private _TPagto_ins_W As AggregateParameter = Nothing
        Private _Categ_ins_W As AggregateParameter = Nothing
        Private _G1G2_ins_W As AggregateParameter = Nothing
        Private _Cap_ins_W As AggregateParameter = Nothing
        Private _Mao_ins_W As AggregateParameter = Nothing
        Private _Encargo_ins_W As AggregateParameter = Nothing
        Private _Tcompra_ins_W As AggregateParameter = Nothing
        Private _NTVenc_ins_W As AggregateParameter = Nothing
        Private _Tipo_ins_W As AggregateParameter = Nothing
        Private _NCompra_ins_W As AggregateParameter = Nothing
        Private _DtVenc_ins_W As AggregateParameter = Nothing
        Private _DataCad_ins_W As AggregateParameter = Nothing
        Private _DataAlt_ins_W As AggregateParameter = Nothing
        Private _UsrAlt_ins_W As AggregateParameter = Nothing
        Private _Anexos_ins_W As AggregateParameter = Nothing
        Private _CodTipoNet_ins_W As AggregateParameter = Nothing
        Private _CodDeprec_ins_W As AggregateParameter = Nothing
        Private _CodGrupo_Ins_W As AggregateParameter = Nothing
        Private _Patrimonio_Ins_W As AggregateParameter = Nothing
        Private _Preco_ins_W As AggregateParameter = Nothing
        Private _Dtcot_ins_W As AggregateParameter = Nothing
        Private _Moeda_ins_W As AggregateParameter = Nothing
        Private _PrecoImProd_ins_W As AggregateParameter = Nothing
        Private _PorServ_Ins_W As AggregateParameter = Nothing
        ''' <summary>
        ''' These slots follow the same naming with an _W suffix and also start as Nothing. Nothing
        ''' in this class assigns them.
        ''' </summary>
        Private _CapAplic_Ins_W As AggregateParameter = Nothing
        Private _QtdeEstMin_Ins_W As AggregateParameter = Nothing
        Private _QtdeEstMax_Ins_W As AggregateParameter = Nothing
        Private _CodLocArm_Ins_W As AggregateParameter = Nothing
        Private _NCM_Ins_W As AggregateParameter = Nothing
        Private _IndUtilizacaoBem_ins_W As AggregateParameter = Nothing
        Private _CapEstorno_ins_W As AggregateParameter = Nothing
        Private _ControlaPrecoMeta_Ins_W As AggregateParameter = Nothing
        Private _CapacTrabEquip_ins_W As AggregateParameter = Nothing
        Private _CodMarcPat_Ins_W As AggregateParameter = Nothing
        Private _ItemManutPat_Ins_W As AggregateParameter = Nothing
        Private _CodSubGrPat_Ins_W As AggregateParameter = Nothing
        Private _NumApi_ins_W As AggregateParameter = Nothing
        Private _CEST_ins_W As AggregateParameter = Nothing
        Private _CapTransacaoFin_ins_W As AggregateParameter = Nothing
        Private _CategMovFin_ins_W As AggregateParameter = Nothing
        Private _PorcTolEntrega_ins_W As AggregateParameter = Nothing
        Private _PorcTotPrecoUnit_ins_W As AggregateParameter = Nothing
        Private _PorcTotPrecoUnitReducao_ins_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Stored by the constructor and not changed afterwards.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Backing field for TearOff. It stays Nothing until TearOff or any cached column property
        ''' is first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

End Class
