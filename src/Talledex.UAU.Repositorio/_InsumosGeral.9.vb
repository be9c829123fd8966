' Builds the aggregate parameters for this entity's query, one per column, and keeps each column
' registered once until a reset. Each getter in the nested TearOffAggregateParameter class creates
' a new AggregateParameter from a column-name literal and its Parameters member, and adds it to
' the owning entity's Query every time it is read. The AggregateClause getters sit in front of
' those getters and cache the first result per column in a _W field, so repeated reads return one
' object and add one query entry. AggregateClauseReset empties every cache field and then flushes
' the query's aggregate list, so the next read of a column registers a fresh parameter.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL.Exceptions
Imports System.Runtime.InteropServices
#End Region

Partial Public MustInherit Class _InsumosGeral
    Inherits SqlClientEntity

    Partial Public Class AggregateClause

        ''' <summary>
        ''' Lazy cache over the tear-off getter. On the first read, _CapAplic_Ins_W is Nothing, so
        ''' TearOff.CapAplic_Ins creates a parameter, adds it to the entity's query and stores it
        ''' here. Later reads skip the branch and return that same object. This guard is the only
        ''' thing that keeps the query at one entry for this column, because the tear-off getter
        ''' registers a new parameter on every call.
        ''' </summary>
        Public ReadOnly Property CapAplic_Ins() As AggregateParameter
            Get
                ' Nothing means the column has not been read since the clause was created or since
                ' AggregateClauseReset cleared it. In either case, building and registering a new
                ' parameter matches the state of the query.
                If _CapAplic_Ins_W Is Nothing Then
                    ' The parameter is added to the query inside the TearOff getter itself, before
                    ' it is stored here. Reading a property only to inspect it therefore still
                    ' adds the column to the aggregate list.
                    _CapAplic_Ins_W = TearOff.CapAplic_Ins
                End If
                ' Returns the cached instance, which is the same object that was passed to
                ' AddAggregateParameter on the first read.
                Return _CapAplic_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as CapAplic_Ins. Trace after a reset: the first read of QtdeEstMin_Ins
        ''' finds Nothing and registers one parameter through the tear-off. The second read returns
        ''' the cached object without touching the query, so the query gains exactly one entry for
        ''' this column.
        ''' </summary>
        Public ReadOnly Property QtdeEstMin_Ins() As AggregateParameter
            Get
                ' The check is not synchronised. Callers that share one clause should read each
                ' column from a single thread if they rely on one registration per column.
                If _QtdeEstMin_Ins_W Is Nothing Then
                    _QtdeEstMin_Ins_W = TearOff.QtdeEstMin_Ins
                End If
                Return _QtdeEstMin_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' Each column has its own cache field. Reading QtdeEstMin_Ins and then QtdeEstMax_Ins adds
        ''' two entries to the query, one per column, in the order the properties were first read.
        ''' </summary>
        Public ReadOnly Property QtdeEstMax_Ins() As AggregateParameter
            Get
                If _QtdeEstMax_Ins_W Is Nothing Then
                    _QtdeEstMax_Ins_W = TearOff.QtdeEstMax_Ins
                End If
                Return _QtdeEstMax_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing in this getter removes or replaces a cached parameter. The field and the query
        ''' entry are dropped together only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property CodLocArm_Ins() As AggregateParameter
            Get
                If _CodLocArm_Ins_W Is Nothing Then
                    _CodLocArm_Ins_W = TearOff.CodLocArm_Ins
                End If
                Return _CodLocArm_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' The tear-off registers this column under the literal "NCM_Ins", spelled exactly as the
        ''' property is. The cache field here uses the same casing.
        ''' </summary>
        Public ReadOnly Property NCM_Ins() As AggregateParameter
            Get
                If _NCM_Ins_W Is Nothing Then
                    _NCM_Ins_W = TearOff.NCM_Ins
                End If
                Return _NCM_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' This property and its field use lower-case "ins". AggregateClauseReset clears this exact
        ''' field, _IndUtilizacaoBem_ins_W. If the field were renamed without updating the reset, a
        ''' reset would leave a stale cached parameter that the flushed query no longer holds.
        ''' </summary>
        Public ReadOnly Property IndUtilizacaoBem_ins() As AggregateParameter
            Get
                If _IndUtilizacaoBem_ins_W Is Nothing Then
                    _IndUtilizacaoBem_ins_W = TearOff.IndUtilizacaoBem_ins
                End If
                Return _IndUtilizacaoBem_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same guard. Any number of reads between two resets register the
        ''' CapEstorno_ins column once.
        ''' </summary>
        Public ReadOnly Property CapEstorno_ins() As AggregateParameter
            Get
                If _CapEstorno_ins_W Is Nothing Then
                    _CapEstorno_ins_W = TearOff.CapEstorno_ins
                End If
                Return _CapEstorno_ins_W
            End Get
        End Property

        ''' <summary>
        ''' The returned object is typed as AggregateParameter and comes unchanged from
        ''' TearOff.ControlaPrecoMeta_Ins. No conversion or copy happens in this layer.
        ''' </summary>
        Public ReadOnly Property ControlaPrecoMeta_Ins() As AggregateParameter
            Get
                If _ControlaPrecoMeta_Ins_W Is Nothing Then
                    _ControlaPrecoMeta_Ins_W = TearOff.ControlaPrecoMeta_Ins
                End If
                Return _ControlaPrecoMeta_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' To add another column, four pieces are needed: a _W field, a getter like this one, a
        ''' matching tear-off getter, and a clearing line in AggregateClauseReset. Leaving out the
        ''' reset line is the one that fails silently.
        ''' </summary>
        Public ReadOnly Property CapacTrabEquip_ins() As AggregateParameter
            Get
                If _CapacTrabEquip_ins_W Is Nothing Then
                    _CapacTrabEquip_ins_W = TearOff.CapacTrabEquip_ins
                End If
                Return _CapacTrabEquip_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like the others. After a reset, the next read creates a new parameter object
        ''' rather than reusing the one returned before the reset.
        ''' </summary>
        Public ReadOnly Property CodMarcPat_Ins() As AggregateParameter
            Get
                If _CodMarcPat_Ins_W Is Nothing Then
                    _CodMarcPat_Ins_W = TearOff.CodMarcPat_Ins
                End If
                Return _CodMarcPat_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' A reference a caller kept from before AggregateClauseReset still points to the old
        ''' parameter. This getter will not hand that object out again once the field is cleared.
        ''' </summary>
        Public ReadOnly Property ItemManutPat_Ins() As AggregateParameter
            Get
                If _ItemManutPat_Ins_W Is Nothing Then
                    _ItemManutPat_Ins_W = TearOff.ItemManutPat_Ins
                End If
                Return _ItemManutPat_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' The branch runs once per column between resets. Here that happens on the first read of
        ''' CodSubGrPat_Ins after construction or after a reset.
        ''' </summary>
        Public ReadOnly Property CodSubGrPat_Ins() As AggregateParameter
            Get
                If _CodSubGrPat_Ins_W Is Nothing Then
                    _CodSubGrPat_Ins_W = TearOff.CodSubGrPat_Ins
                End If
                Return _CodSubGrPat_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy registration for NumApi_ins. The field and property casing match the tear-off
        ''' getter of the same name.
        ''' </summary>
        Public ReadOnly Property NumApi_ins() As AggregateParameter
            Get
                If _NumApi_ins_W Is Nothing Then
                    _NumApi_ins_W = TearOff.NumApi_ins
                End If
                Return _NumApi_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Reading CEST_ins here and then directly through TearOff.CEST_ins would register two
        ''' parameters. Only reads made through this clause property are deduplicated.
        ''' </summary>
        Public ReadOnly Property CEST_ins() As AggregateParameter
            Get
                If _CEST_ins_W Is Nothing Then
                    _CEST_ins_W = TearOff.CEST_ins
                End If
                Return _CEST_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Standard cached getter. First read registers, later reads reuse the stored object.
        ''' </summary>
        Public ReadOnly Property CapTransacaoFin_ins() As AggregateParameter
            Get
                If _CapTransacaoFin_ins_W Is Nothing Then
                    _CapTransacaoFin_ins_W = TearOff.CapTransacaoFin_ins
                End If
                Return _CapTransacaoFin_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Same guard as the other columns. The cache field is cleared in AggregateClauseReset
        ''' alongside CapTransacaoFin_ins.
        ''' </summary>
        Public ReadOnly Property CategMovFin_ins() As AggregateParameter
            Get
                If _CategMovFin_ins_W Is Nothing Then
                    _CategMovFin_ins_W = TearOff.CategMovFin_ins
                End If
                Return _CategMovFin_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Cached per column like the rest. PorcTolEntrega_ins is registered on its first read and
        ''' reused after that.
        ''' </summary>
        Public ReadOnly Property PorcTolEntrega_ins() As AggregateParameter
            Get
                If _PorcTolEntrega_ins_W Is Nothing Then
                    _PorcTolEntrega_ins_W = TearOff.PorcTolEntrega_ins
                End If
                Return _PorcTolEntrega_ins_W
            End Get
        End Property

        ''' <summary>
        ''' PorcTotPrecoUnit_ins and PorcTotPrecoUnitReducao_ins are separate columns with separate
        ''' caches. Reading one does not register the other.
        ''' </summary>
        Public ReadOnly Property PorcTotPrecoUnit_ins() As AggregateParameter
            Get
                If _PorcTotPrecoUnit_ins_W Is Nothing Then
                    _PorcTotPrecoUnit_ins_W = TearOff.PorcTotPrecoUnit_ins
                End If
                Return _PorcTotPrecoUnit_ins_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached column in this clause. Its field is also the last one cleared in
        ''' AggregateClauseReset before the flush.
        ''' </summary>
        Public ReadOnly Property PorcTotPrecoUnitReducao_ins() As AggregateParameter
            Get
                If _PorcTotPrecoUnitReducao_ins_W Is Nothing Then
                    _PorcTotPrecoUnitReducao_ins_W = TearOff.PorcTotPrecoUnitReducao_ins
                End If
                Return _PorcTotPrecoUnitReducao_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to its initial state by clearing every cached column field and then
        ''' flushing the entity's aggregate parameters. Both halves are needed. Clearing only the
        ''' fields would make the next read register a second parameter beside the old one still in
        ''' the query. Flushing only would leave the getters returning cached parameters the query
        ''' no longer holds, and the getters would never re-add them.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' One line per cached field. A column whose field is not cleared here keeps its old
            ' parameter across resets.
            _Cod_ins_W = Nothing
            _Descr_ins_W = Nothing
            _Unid_ins_W = Nothing
            _Conf_ins_W = Nothing
            _QuemCad_ins_W = Nothing
            _AtInat_ins_W = Nothing
            _Tvenc_ins_W = Nothing
            _Compra_ins_W = Nothing
            _Antec_ins_W = Nothing
            _Util_ins_W = Nothing
            _Est_ins_W = Nothing
            _TPagto_ins_W = Nothing
            _Categ_ins_W = Nothing
            _G1G2_ins_W = Nothing
            _Cap_ins_W = Nothing
            _Mao_ins_W = Nothing
            _Encargo_ins_W = Nothing
            _Tcompra_ins_W = Nothing
            _NTVenc_ins_W = Nothing
            _Tipo_ins_W = Nothing
            _NCompra_ins_W = Nothing
            _DtVenc_ins_W = Nothing
            _DataCad_ins_W = Nothing
            _DataAlt_ins_W = Nothing
            _UsrAlt_ins_W = Nothing
            _Anexos_ins_W = Nothing
            _CodTipoNet_ins_W = Nothing
            _CodDeprec_ins_W = Nothing
            _CodGrupo_Ins_W = Nothing
            _Patrimonio_Ins_W = Nothing
            _Preco_ins_W = Nothing
            _Dtcot_ins_W = Nothing
            _Moeda_ins_W = Nothing
            _PrecoImProd_ins_W = Nothing
            _PorServ_Ins_W = Nothing
            _CapAplic_Ins_W = Nothing
            _QtdeEstMin_Ins_W = Nothing
            _QtdeEstMax_Ins_W = Nothing
            _CodLocArm_Ins_W = Nothing
            _NCM_Ins_W = Nothing
            _IndUtilizacaoBem_ins_W = Nothing
            _CapEstorno_ins_W = Nothing
            _ControlaPrecoMeta_Ins_W = Nothing
            _CapacTrabEquip_ins_W = Nothing
            _CodMarcPat_Ins_W = Nothing
            _ItemManutPat_Ins_W = Nothing
            _CodSubGrPat_Ins_W = Nothing
            _NumApi_ins_W = Nothing
            _CEST_ins_W = Nothing
            _CapTransacaoFin_ins_W = Nothing
            _CategMovFin_ins_W = Nothing
            _PorcTolEntrega_ins_W = Nothing
            _PorcTotPrecoUnit_ins_W = Nothing
            _PorcTotPrecoUnitReducao_ins_W = Nothing
            ' Runs after all fields are Nothing, so the cache and the query's aggregate list are
            ' emptied together. From here, each column is registered again on its next read.
            Me._entity.Query.FlushAggregateParameters()

        End Sub


        ''' <summary>
        ''' ComVisible(False) keeps this nested class out of COM type exposure even if the assembly
        ''' is otherwise visible to COM.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter
            ''' <summary>
            ''' Back-reference used only to reach _entity.Query. The clause's entity must be set
            ''' before any property here is read.
            ''' </summary>
            Private _clause As AggregateClause
            ''' <summary>
            ''' The clause is stored without a check. A Nothing clause is accepted here and only
            ''' raises a NullReferenceException when a property is read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the AggregateClause getter, this one has no cache. Reading Cod_ins here twice
            ''' creates two parameters and adds both to the query.
            ''' </summary>
            Public ReadOnly Property Cod_ins() As AggregateParameter
                Get
                    ' The literal name and the Parameters member are written separately. Changing
                    ' one without the other would register a name paired with a different column's
                    ' parameter.
                    Dim where As AggregateParameter = New AggregateParameter("Cod_ins", Parameters.Cod_ins)
                    ' Registration happens before the return, so the parameter is already in the
                    ' query's aggregate list when the caller receives it.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Descr_ins", Parameters.Descr_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Unid_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Unid_ins", Parameters.Unid_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same three steps as Cod_ins: build, register, return. Nothing here checks whether
            ''' Conf_ins is already in the query.
            ''' </summary>
            Public ReadOnly Property Conf_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Conf_ins", Parameters.Conf_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemCad_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QuemCad_ins", Parameters.QuemCad_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AtInat_ins", Parameters.AtInat_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tvenc_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Tvenc_ins", Parameters.Tvenc_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Compra_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Compra_ins", Parameters.Compra_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Antec_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Antec_ins", Parameters.Antec_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Util_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Util_ins", Parameters.Util_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read of Est_ins adds another entry. A caller that loops over this property n
            ''' times adds n parameters.
            ''' </summary>
            Public ReadOnly Property Est_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Est_ins", Parameters.Est_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TPagto_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TPagto_ins", Parameters.TPagto_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Categ_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Categ_ins", Parameters.Categ_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property G1G2_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("G1G2_ins", Parameters.G1G2_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Cap_ins", Parameters.Cap_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mao_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Mao_ins", Parameters.Mao_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Encargo_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Encargo_ins", Parameters.Encargo_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tcompra_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Tcompra_ins", Parameters.Tcompra_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NTVenc_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NTVenc_ins", Parameters.NTVenc_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal "Tipo_ins" is the name passed to the parameter constructor, and
            ''' Parameters.Tipo_ins is the member paired with it.
            ''' </summary>
            Public ReadOnly Property Tipo_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Tipo_ins", Parameters.Tipo_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NCompra_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NCompra_ins", Parameters.NCompra_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtVenc_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtVenc_ins", Parameters.DtVenc_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_ins", Parameters.DataCad_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAlt_ins", Parameters.DataAlt_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrAlt_ins", Parameters.UsrAlt_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_ins", Parameters.Anexos_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTipoNet_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodTipoNet_ins", Parameters.CodTipoNet_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDeprec_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodDeprec_ins", Parameters.CodDeprec_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This literal keeps the upper-case "_Ins" spelling, as the property and Parameters
            ''' member do. The string is not normalised to match the lower-case columns.
            ''' </summary>
            Public ReadOnly Property CodGrupo_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodGrupo_Ins", Parameters.CodGrupo_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Patrimonio_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Patrimonio_Ins", Parameters.Patrimonio_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Preco_ins", Parameters.Preco_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtcot_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Dtcot_ins", Parameters.Dtcot_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Moeda_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Moeda_ins", Parameters.Moeda_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoImProd_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PrecoImProd_ins", Parameters.PrecoImProd_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorServ_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorServ_Ins", Parameters.PorServ_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the getter that AggregateClause.CapAplic_Ins calls on a cache miss. Through
            ''' that path it runs once per reset cycle; called directly, it runs on every read.
            ''' </summary>
            Public ReadOnly Property CapAplic_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapAplic_Ins", Parameters.CapAplic_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeEstMin_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeEstMin_Ins", Parameters.QtdeEstMin_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeEstMax_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeEstMax_Ins", Parameters.QtdeEstMax_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodLocArm_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodLocArm_Ins", Parameters.CodLocArm_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds a new parameter for "NCM_Ins" and adds it to the same query the clause
            ''' flushes in AggregateClauseReset.
            ''' </summary>
            Public ReadOnly Property NCM_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NCM_Ins", Parameters.NCM_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Uses lower-case "ins" in both the literal and the Parameters member, matching the
            ''' AggregateClause property that calls it.
            ''' </summary>
            Public ReadOnly Property IndUtilizacaoBem_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndUtilizacaoBem_ins", Parameters.IndUtilizacaoBem_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapEstorno_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapEstorno_ins", Parameters.CapEstorno_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControlaPrecoMeta_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ControlaPrecoMeta_Ins", Parameters.ControlaPrecoMeta_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapacTrabEquip_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapacTrabEquip_ins", Parameters.CapacTrabEquip_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMarcPat_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodMarcPat_Ins", Parameters.CodMarcPat_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemManutPat_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ItemManutPat_Ins", Parameters.ItemManutPat_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSubGrPat_Ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodSubGrPat_Ins", Parameters.CodSubGrPat_Ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-register-return sequence. The returned object is the one just passed to
            ''' AddAggregateParameter.
            ''' </summary>
            Public ReadOnly Property NumApi_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumApi_ins", Parameters.NumApi_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CEST_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CEST_ins", Parameters.CEST_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapTransacaoFin_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapTransacaoFin_ins", Parameters.CapTransacaoFin_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategMovFin_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CategMovFin_ins", Parameters.CategMovFin_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTolEntrega_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcTolEntrega_ins", Parameters.PorcTolEntrega_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTotPrecoUnit_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcTotPrecoUnit_ins", Parameters.PorcTotPrecoUnit_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The last tear-off column. Like every getter in this class, it registers on each
            ''' read, so reading it through AggregateClause.PorcTotPrecoUnitReducao_ins is what
            ''' limits it to one entry between resets.
            ''' </summary>
            Public ReadOnly Property PorcTotPrecoUnitReducao_ins() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcTotPrecoUnitReducao_ins", Parameters.PorcTotPrecoUnitReducao_ins)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class
    End Class

End Class
