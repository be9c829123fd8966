' Builds equality filters on the columns of the _InsumosGeral entity's query. A WhereClause wraps
' a BusinessEntity, and its TearOffWhereParameter helper adds a condition each time one of its
' properties is read. That condition is a new WhereParameter using Operand.Equal, registered with
' the entity's Query under its QuerySource. The same-named properties on WhereClause read the
' tear-off only once and keep the result in a private field, so repeated reads return the same
' registered parameter instead of adding another. WhereClauseReset clears every cached parameter
' and calls FlushWhereParameters on the query, after which the next read of a property registers a
' fresh condition.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _InsumosGeral
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

        ''' <summary>
        ''' Stores the entity whose Query and QuerySource receive every parameter built through this
        ''' clause. Nothing is checked here, so a Nothing entity is only noticed later, when a
        ''' parameter property or WhereClauseReset dereferences _entity.Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's class"

        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps a back-reference to the owning clause. The tear-off holds no other state and
            ''' reaches the entity through _clause._entity on every read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read builds a new WhereParameter and adds it to the query. Reading this
            ''' property twice therefore adds two Cod_ins conditions, while the caching
            ''' WhereClause.Cod_ins adds one until the next reset.
            ''' </summary>
            Public ReadOnly Property Cod_ins() As WhereParameter
                Get
                    ' The column name string and the Parameters member must refer to the same
                    ' column. Equality is the operand every tear-off property passes when it
                    ' creates the parameter.
                    Dim where As WhereParameter = New WhereParameter("Cod_ins", Parameters.Cod_ins, WhereParameter.Operand.Equal)
                    ' The parameter joins the entity's query under its current QuerySource as soon
                    ' as the property is read, even if the caller never touches the returned
                    ' object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returned so the caller can act on the very object that was just registered,
                    ' rather than on a copy built elsewhere.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as Cod_ins: each read registers one more equality parameter, here on
            ''' Descr_ins.
            ''' </summary>
            Public ReadOnly Property Descr_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Descr_ins", Parameters.Descr_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Unid_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Unid_ins", Parameters.Unid_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No lookup of existing conditions is done before adding. Deduplication happens only
            ''' in the caching properties of WhereClause, never in the tear-off.
            ''' </summary>
            Public ReadOnly Property Conf_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Conf_ins", Parameters.Conf_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemCad_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QuemCad_ins", Parameters.QuemCad_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AtInat_ins", Parameters.AtInat_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this property through the tear-off in a loop adds one Tvenc_ins condition
            ''' per iteration.
            ''' </summary>
            Public ReadOnly Property Tvenc_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tvenc_ins", Parameters.Tvenc_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Compra_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Compra_ins", Parameters.Compra_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Antec_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Antec_ins", Parameters.Antec_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Util_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Util_ins", Parameters.Util_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' As with the other tear-off properties, the column name literal here and the property
            ''' name match exactly. A renamed column needs both the string and the Parameters member
            ''' changed together.
            ''' </summary>
            Public ReadOnly Property Est_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Est_ins", Parameters.Est_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TPagto_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TPagto_ins", Parameters.TPagto_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Categ_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Categ_ins", Parameters.Categ_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property G1G2_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("G1G2_ins", Parameters.G1G2_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each call goes through _clause._entity afresh, so if the clause's public _entity
            ''' field is replaced, later reads register with the new entity's query.
            ''' </summary>
            Public ReadOnly Property Cap_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Cap_ins", Parameters.Cap_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mao_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Mao_ins", Parameters.Mao_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Encargo_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Encargo_ins", Parameters.Encargo_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tcompra_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tcompra_ins", Parameters.Tcompra_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NTVenc_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NTVenc_ins", Parameters.NTVenc_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an equality parameter on Tipo_ins on every read, with no
            ''' caching at this level.
            ''' </summary>
            Public ReadOnly Property Tipo_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tipo_ins", Parameters.Tipo_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NCompra_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NCompra_ins", Parameters.NCompra_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtVenc_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtVenc_ins", Parameters.DtVenc_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registration order in the query follows the order in which these properties are
            ''' first read, not the order they are declared in this class.
            ''' </summary>
            Public ReadOnly Property DataCad_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_ins", Parameters.DataCad_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The last tear-off property here. Like every other one, it depends on _clause having
            ''' been set by the constructor before any read.
            ''' </summary>
            Public ReadOnly Property DataAlt_ins() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAlt_ins", Parameters.DataAlt_ins, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and not reassigned in this class. Every tear-off
            ''' property reads the entity through it.
            ''' </summary>
            Private _clause As WhereClause
        End Class

#End Region 'TearOffWhereParameter class

        ''' <summary>
        ''' Created on the first read and then reused, so one WhereClause has at most one tear-off.
        ''' WhereClauseReset leaves it in place, which does no harm because the tear-off caches no
        ''' parameters.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' A Nothing field means no tear-off has been built yet. After the first read this
                ' branch is skipped for the life of the clause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' The first read calls TearOff.Cod_ins, which creates and registers the parameter, and
        ''' stores the result in _Cod_ins_W. Later reads return that same object without touching
        ''' the query. For example, reading Cod_ins three times adds one condition, whereas reading
        ''' TearOff.Cod_ins three times adds three.
        ''' </summary>
        Public ReadOnly Property Cod_ins() As WhereParameter
            Get
                ' Nothing in the cache field means this column has no condition registered since
                ' the last reset. WhereClauseReset sets it back to Nothing so the next read
                ' registers a new one.
                If _Cod_ins_W Is Nothing Then
                    _Cod_ins_W = TearOff.Cod_ins
                End If
                Return _Cod_ins_W
            End Get
        End Property

        Public ReadOnly Property Descr_ins() As WhereParameter
            Get
                If _Descr_ins_W Is Nothing Then
                    _Descr_ins_W = TearOff.Descr_ins
                End If
                Return _Descr_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern: the first read registers a Unid_ins condition, and later reads hand
        ''' back the cached parameter.
        ''' </summary>
        Public ReadOnly Property Unid_ins() As WhereParameter
            Get
                If _Unid_ins_W Is Nothing Then
                    _Unid_ins_W = TearOff.Unid_ins
                End If
                Return _Unid_ins_W
            End Get
        End Property

        Public ReadOnly Property Conf_ins() As WhereParameter
            Get
                If _Conf_ins_W Is Nothing Then
                    _Conf_ins_W = TearOff.Conf_ins
                End If
                Return _Conf_ins_W
            End Get
        End Property

        Public ReadOnly Property QuemCad_ins() As WhereParameter
            Get
                If _QuemCad_ins_W Is Nothing Then
                    _QuemCad_ins_W = TearOff.QuemCad_ins
                End If
                Return _QuemCad_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Code that reads AtInat_ins in several places shares one condition object, so a change
        ''' made through one reference is seen through the others.
        ''' </summary>
        Public ReadOnly Property AtInat_ins() As WhereParameter
            Get
                If _AtInat_ins_W Is Nothing Then
                    _AtInat_ins_W = TearOff.AtInat_ins
                End If
                Return _AtInat_ins_W
            End Get
        End Property

        Public ReadOnly Property Tvenc_ins() As WhereParameter
            Get
                If _Tvenc_ins_W Is Nothing Then
                    _Tvenc_ins_W = TearOff.Tvenc_ins
                End If
                Return _Tvenc_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached Compra_ins parameter, registering it through the tear-off only when
        ''' _Compra_ins_W is still Nothing.
        ''' </summary>
        Public ReadOnly Property Compra_ins() As WhereParameter
            Get
                If _Compra_ins_W Is Nothing Then
                    _Compra_ins_W = TearOff.Compra_ins
                End If
                Return _Compra_ins_W
            End Get
        End Property

        Public ReadOnly Property Antec_ins() As WhereParameter
            Get
                If _Antec_ins_W Is Nothing Then
                    _Antec_ins_W = TearOff.Antec_ins
                End If
                Return _Antec_ins_W
            End Get
        End Property

        Public ReadOnly Property Util_ins() As WhereParameter
            Get
                If _Util_ins_W Is Nothing Then
                    _Util_ins_W = TearOff.Util_ins
                End If
                Return _Util_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Repeated reads of Est_ins before a reset never grow the query beyond one Est_ins
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Est_ins() As WhereParameter
            Get
                If _Est_ins_W Is Nothing Then
                    _Est_ins_W = TearOff.Est_ins
                End If
                Return _Est_ins_W
            End Get
        End Property

        Public ReadOnly Property TPagto_ins() As WhereParameter
            Get
                If _TPagto_ins_W Is Nothing Then
                    _TPagto_ins_W = TearOff.TPagto_ins
                End If
                Return _TPagto_ins_W
            End Get
        End Property

        Public ReadOnly Property Categ_ins() As WhereParameter
            Get
                If _Categ_ins_W Is Nothing Then
                    _Categ_ins_W = TearOff.Categ_ins
                End If
                Return _Categ_ins_W
            End Get
        End Property

        Public ReadOnly Property G1G2_ins() As WhereParameter
            Get
                If _G1G2_ins_W Is Nothing Then
                    _G1G2_ins_W = TearOff.G1G2_ins
                End If
                Return _G1G2_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Lazily registers a Cap_ins condition once, then keeps returning it until
        ''' WhereClauseReset clears _Cap_ins_W.
        ''' </summary>
        Public ReadOnly Property Cap_ins() As WhereParameter
            Get
                If _Cap_ins_W Is Nothing Then
                    _Cap_ins_W = TearOff.Cap_ins
                End If
                Return _Cap_ins_W
            End Get
        End Property

        Public ReadOnly Property Mao_ins() As WhereParameter
            Get
                If _Mao_ins_W Is Nothing Then
                    _Mao_ins_W = TearOff.Mao_ins
                End If
                Return _Mao_ins_W
            End Get
        End Property

        Public ReadOnly Property Encargo_ins() As WhereParameter
            Get
                If _Encargo_ins_W Is Nothing Then
                    _Encargo_ins_W = TearOff.Encargo_ins
                End If
                Return _Encargo_ins_W
            End Get
        End Property

        Public ReadOnly Property Tcompra_ins() As WhereParameter
            Get
                If _Tcompra_ins_W Is Nothing Then
                    _Tcompra_ins_W = TearOff.Tcompra_ins
                End If
                Return _Tcompra_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this property counts as adding a filter. Merely inspecting NTVenc_ins leaves an
        ''' equality condition on that column in the query.
        ''' </summary>
        Public ReadOnly Property NTVenc_ins() As WhereParameter
            Get
                If _NTVenc_ins_W Is Nothing Then
                    _NTVenc_ins_W = TearOff.NTVenc_ins
                End If
                Return _NTVenc_ins_W
            End Get
        End Property

        Public ReadOnly Property Tipo_ins() As WhereParameter
            Get
                If _Tipo_ins_W Is Nothing Then
                    _Tipo_ins_W = TearOff.Tipo_ins
                End If
                Return _Tipo_ins_W
            End Get
        End Property

        ''' <summary>
        ''' The first read registers NCompra_ins through the tear-off, and every later read until a
        ''' reset reuses the same parameter.
        ''' </summary>
        Public ReadOnly Property NCompra_ins() As WhereParameter
            Get
                If _NCompra_ins_W Is Nothing Then
                    _NCompra_ins_W = TearOff.NCompra_ins
                End If
                Return _NCompra_ins_W
            End Get
        End Property

        Public ReadOnly Property DtVenc_ins() As WhereParameter
            Get
                If _DtVenc_ins_W Is Nothing Then
                    _DtVenc_ins_W = TearOff.DtVenc_ins
                End If
                Return _DtVenc_ins_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ins() As WhereParameter
            Get
                If _DataCad_ins_W Is Nothing Then
                    _DataCad_ins_W = TearOff.DataCad_ins
                End If
                Return _DataCad_ins_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ins() As WhereParameter
            Get
                If _DataAlt_ins_W Is Nothing Then
                    _DataAlt_ins_W = TearOff.DataAlt_ins
                End If
                Return _DataAlt_ins_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same cache-then-delegate pattern. The registering work happens in the
        ''' tear-off's UsrAlt_ins property.
        ''' </summary>
        Public ReadOnly Property UsrAlt_ins() As WhereParameter
            Get
                If _UsrAlt_ins_W Is Nothing Then
                    _UsrAlt_ins_W = TearOff.UsrAlt_ins
                End If
                Return _UsrAlt_ins_W
            End Get
        End Property

        Public ReadOnly Property Anexos_ins() As WhereParameter
            Get
                If _Anexos_ins_W Is Nothing Then
                    _Anexos_ins_W = TearOff.Anexos_ins
                End If
                Return _Anexos_ins_W
            End Get
        End Property

        Public ReadOnly Property CodTipoNet_ins() As WhereParameter
            Get
                If _CodTipoNet_ins_W Is Nothing Then
                    _CodTipoNet_ins_W = TearOff.CodTipoNet_ins
                End If
                Return _CodTipoNet_ins_W
            End Get
        End Property

        Public ReadOnly Property CodDeprec_ins() As WhereParameter
            Get
                If _CodDeprec_ins_W Is Nothing Then
                    _CodDeprec_ins_W = TearOff.CodDeprec_ins
                End If
                Return _CodDeprec_ins_W
            End Get
        End Property

        ''' <summary>
        ''' This cache field and property use the "_Ins" casing. The field name here and the one
        ''' cleared in WhereClauseReset must match exactly for the reset to take effect.
        ''' </summary>
        Public ReadOnly Property CodGrupo_Ins() As WhereParameter
            Get
                If _CodGrupo_Ins_W Is Nothing Then
                    _CodGrupo_Ins_W = TearOff.CodGrupo_Ins
                End If
                Return _CodGrupo_Ins_W
            End Get
        End Property

        Public ReadOnly Property Patrimonio_Ins() As WhereParameter
            Get
                If _Patrimonio_Ins_W Is Nothing Then
                    _Patrimonio_Ins_W = TearOff.Patrimonio_Ins
                End If
                Return _Patrimonio_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the single cached Preco_ins condition, creating and registering it through the
        ''' tear-off on first use.
        ''' </summary>
        Public ReadOnly Property Preco_ins() As WhereParameter
            Get
                If _Preco_ins_W Is Nothing Then
                    _Preco_ins_W = TearOff.Preco_ins
                End If
                Return _Preco_ins_W
            End Get
        End Property

        Public ReadOnly Property Dtcot_ins() As WhereParameter
            Get
                If _Dtcot_ins_W Is Nothing Then
                    _Dtcot_ins_W = TearOff.Dtcot_ins
                End If
                Return _Dtcot_ins_W
            End Get
        End Property

        Public ReadOnly Property Moeda_ins() As WhereParameter
            Get
                If _Moeda_ins_W Is Nothing Then
                    _Moeda_ins_W = TearOff.Moeda_ins
                End If
                Return _Moeda_ins_W
            End Get
        End Property

        Public ReadOnly Property PrecoImProd_ins() As WhereParameter
            Get
                If _PrecoImProd_ins_W Is Nothing Then
                    _PrecoImProd_ins_W = TearOff.PrecoImProd_ins
                End If
                Return _PrecoImProd_ins_W
            End Get
        End Property

        Public ReadOnly Property PorServ_Ins() As WhereParameter
            Get
                If _PorServ_Ins_W Is Nothing Then
                    _PorServ_Ins_W = TearOff.PorServ_Ins
                End If
                Return _PorServ_Ins_W
            End Get
        End Property

        Public ReadOnly Property CapAplic_Ins() As WhereParameter
            Get
                If _CapAplic_Ins_W Is Nothing Then
                    _CapAplic_Ins_W = TearOff.CapAplic_Ins
                End If
                Return _CapAplic_Ins_W
            End Get
        End Property

        ''' <summary>
        ''' QtdeEstMin_Ins and QtdeEstMax_Ins below have separate cache fields, so each registers
        ''' its own condition independently.
        ''' </summary>
        Public ReadOnly Property QtdeEstMin_Ins() As WhereParameter
            Get
                If _QtdeEstMin_Ins_W Is Nothing Then
                    _QtdeEstMin_Ins_W = TearOff.QtdeEstMin_Ins
                End If
                Return _QtdeEstMin_Ins_W
            End Get
        End Property

        Public ReadOnly Property QtdeEstMax_Ins() As WhereParameter
            Get
                If _QtdeEstMax_Ins_W Is Nothing Then
                    _QtdeEstMax_Ins_W = TearOff.QtdeEstMax_Ins
                End If
                Return _QtdeEstMax_Ins_W
            End Get
        End Property

        Public ReadOnly Property CodLocArm_Ins() As WhereParameter
            Get
                If _CodLocArm_Ins_W Is Nothing Then
                    _CodLocArm_Ins_W = TearOff.CodLocArm_Ins
                End If
                Return _CodLocArm_Ins_W
            End Get
        End Property

        Public ReadOnly Property NCM_Ins() As WhereParameter
            Get
                If _NCM_Ins_W Is Nothing Then
                    _NCM_Ins_W = TearOff.NCM_Ins
                End If
                Return _NCM_Ins_W
            End Get
        End Property

        Public ReadOnly Property IndUtilizacaoBem_ins() As WhereParameter
            Get
                If _IndUtilizacaoBem_ins_W Is Nothing Then
                    _IndUtilizacaoBem_ins_W = TearOff.IndUtilizacaoBem_ins
                End If
                Return _IndUtilizacaoBem_ins_W
            End Get
        End Property

        ''' <summary>
        ''' One CapEstorno_ins condition per clause until reset, however many times this property is
        ''' read.
        ''' </summary>
        Public ReadOnly Property CapEstorno_ins() As WhereParameter
            Get
                If _CapEstorno_ins_W Is Nothing Then
                    _CapEstorno_ins_W = TearOff.CapEstorno_ins
                End If
                Return _CapEstorno_ins_W
            End Get
        End Property

        Public ReadOnly Property ControlaPrecoMeta_Ins() As WhereParameter
            Get
                If _ControlaPrecoMeta_Ins_W Is Nothing Then
                    _ControlaPrecoMeta_Ins_W = TearOff.ControlaPrecoMeta_Ins
                End If
                Return _ControlaPrecoMeta_Ins_W
            End Get
        End Property

        Public ReadOnly Property CapacTrabEquip_ins() As WhereParameter
            Get
                If _CapacTrabEquip_ins_W Is Nothing Then
                    _CapacTrabEquip_ins_W = TearOff.CapacTrabEquip_ins
                End If
                Return _CapacTrabEquip_ins_W
            End Get
        End Property

        Public ReadOnly Property CodMarcPat_Ins() As WhereParameter
            Get
                If _CodMarcPat_Ins_W Is Nothing Then
                    _CodMarcPat_Ins_W = TearOff.CodMarcPat_Ins
                End If
                Return _CodMarcPat_Ins_W
            End Get
        End Property

        Public ReadOnly Property ItemManutPat_Ins() As WhereParameter
            Get
                If _ItemManutPat_Ins_W Is Nothing Then
                    _ItemManutPat_Ins_W = TearOff.ItemManutPat_Ins
                End If
                Return _ItemManutPat_Ins_W
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_Ins() As WhereParameter
            Get
                If _CodSubGrPat_Ins_W Is Nothing Then
                    _CodSubGrPat_Ins_W = TearOff.CodSubGrPat_Ins
                End If
                Return _CodSubGrPat_Ins_W
            End Get
        End Property

        Public ReadOnly Property NumApi_ins() As WhereParameter
            Get
                If _NumApi_ins_W Is Nothing Then
                    _NumApi_ins_W = TearOff.NumApi_ins
                End If
                Return _NumApi_ins_W
            End Get
        End Property

        ''' <summary>
        ''' The first read delegates to TearOff.CEST_ins and caches the result in _CEST_ins_W.
        ''' </summary>
        Public ReadOnly Property CEST_ins() As WhereParameter
            Get
                If _CEST_ins_W Is Nothing Then
                    _CEST_ins_W = TearOff.CEST_ins
                End If
                Return _CEST_ins_W
            End Get
        End Property

        Public ReadOnly Property CapTransacaoFin_ins() As WhereParameter
            Get
                If _CapTransacaoFin_ins_W Is Nothing Then
                    _CapTransacaoFin_ins_W = TearOff.CapTransacaoFin_ins
                End If
                Return _CapTransacaoFin_ins_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_ins() As WhereParameter
            Get
                If _CategMovFin_ins_W Is Nothing Then
                    _CategMovFin_ins_W = TearOff.CategMovFin_ins
                End If
                Return _CategMovFin_ins_W
            End Get
        End Property

        Public ReadOnly Property PorcTolEntrega_ins() As WhereParameter
            Get
                If _PorcTolEntrega_ins_W Is Nothing Then
                    _PorcTolEntrega_ins_W = TearOff.PorcTolEntrega_ins
                End If
                Return _PorcTolEntrega_ins_W
            End Get
        End Property

        Public ReadOnly Property PorcTotPrecoUnit_ins() As WhereParameter
            Get
                If _PorcTotPrecoUnit_ins_W Is Nothing Then
                    _PorcTotPrecoUnit_ins_W = TearOff.PorcTotPrecoUnit_ins
                End If
                Return _PorcTotPrecoUnit_ins_W
            End Get
        End Property

        ''' <summary>
        ''' The last caching property. Like the others, it is cleared by WhereClauseReset through
        ''' _PorcTotPrecoUnitReducao_ins_W.
        ''' </summary>
        Public ReadOnly Property PorcTotPrecoUnitReducao_ins() As WhereParameter
            Get
                If _PorcTotPrecoUnitReducao_ins_W Is Nothing Then
                    _PorcTotPrecoUnitReducao_ins_W = TearOff.PorcTotPrecoUnitReducao_ins
                End If
                Return _PorcTotPrecoUnitReducao_ins_W
            End Get
        End Property
#End Region 'WhereParameter TearOff's

        ''' <summary>
        ''' There is one cache field per column, each Nothing until its property is first read. A
        ''' non-Nothing value means that parameter was added to the entity's query through the
        ''' tear-off since the last reset.
        ''' </summary>
        Private _Cod_ins_W As WhereParameter = Nothing
        Private _Descr_ins_W As WhereParameter = Nothing
        Private _Unid_ins_W As WhereParameter = Nothing
        Private _Conf_ins_W As WhereParameter = Nothing
        Private _QuemCad_ins_W As WhereParameter = Nothing
        Private _AtInat_ins_W As WhereParameter = Nothing
        Private _Tvenc_ins_W As WhereParameter = Nothing
        Private _Compra_ins_W As WhereParameter = Nothing
        Private _Antec_ins_W As WhereParameter = Nothing
        Private _Util_ins_W As WhereParameter = Nothing
        Private _Est_ins_W As WhereParameter = Nothing
        Private _TPagto_ins_W As WhereParameter = Nothing
        Private _Categ_ins_W As WhereParameter = Nothing
        Private _G1G2_ins_W As WhereParameter = Nothing
        Private _Cap_ins_W As WhereParameter = Nothing
        Private _Mao_ins_W As WhereParameter = Nothing
        Private _Encargo_ins_W As WhereParameter = Nothing
        Private _Tcompra_ins_W As WhereParameter = Nothing
        Private _NTVenc_ins_W As WhereParameter = Nothing
        Private _Tipo_ins_W As WhereParameter = Nothing
        Private _NCompra_ins_W As WhereParameter = Nothing
        Private _DtVenc_ins_W As WhereParameter = Nothing
        Private _DataCad_ins_W As WhereParameter = Nothing
        Private _DataAlt_ins_W As WhereParameter = Nothing
        ''' <summary>
        ''' Fields from here down are filled by tear-off properties of the same names on
        ''' TearOffWhereParameter, in the same way as the fields above.
        ''' </summary>
        Private _UsrAlt_ins_W As WhereParameter = Nothing
        Private _Anexos_ins_W As WhereParameter = Nothing
        Private _CodTipoNet_ins_W As WhereParameter = Nothing
        Private _CodDeprec_ins_W As WhereParameter = Nothing
        Private _CodGrupo_Ins_W As WhereParameter = Nothing
        Private _Patrimonio_Ins_W As WhereParameter = Nothing
        Private _Preco_ins_W As WhereParameter = Nothing
        Private _Dtcot_ins_W As WhereParameter = Nothing
        Private _Moeda_ins_W As WhereParameter = Nothing
        Private _PrecoImProd_ins_W As WhereParameter = Nothing
        Private _PorServ_Ins_W As WhereParameter = Nothing
        Private _CapAplic_Ins_W As WhereParameter = Nothing
        Private _QtdeEstMin_Ins_W As WhereParameter = Nothing
        Private _QtdeEstMax_Ins_W As WhereParameter = Nothing
        Private _CodLocArm_Ins_W As WhereParameter = Nothing
        Private _NCM_Ins_W As WhereParameter = Nothing
        Private _IndUtilizacaoBem_ins_W As WhereParameter = Nothing
        Private _CapEstorno_ins_W As WhereParameter = Nothing
        Private _ControlaPrecoMeta_Ins_W As WhereParameter = Nothing
        Private _CapacTrabEquip_ins_W As WhereParameter = Nothing
        Private _CodMarcPat_Ins_W As WhereParameter = Nothing
        Private _ItemManutPat_Ins_W As WhereParameter = Nothing
        Private _CodSubGrPat_Ins_W As WhereParameter = Nothing
        Private _NumApi_ins_W As WhereParameter = Nothing
        Private _CEST_ins_W As WhereParameter = Nothing
        Private _CapTransacaoFin_ins_W As WhereParameter = Nothing
        Private _CategMovFin_ins_W As WhereParameter = Nothing
        Private _PorcTolEntrega_ins_W As WhereParameter = Nothing
        Private _PorcTotPrecoUnit_ins_W As WhereParameter = Nothing
        ''' <summary>
        ''' A new column needs a field here, a caching property above, and a matching line in
        ''' WhereClauseReset.
        ''' </summary>
        Private _PorcTotPrecoUnitReducao_ins_W As WhereParameter = Nothing

        ''' <summary>
        ''' Returns the clause to its empty state so a new set of conditions can be built on the
        ''' same entity. Clearing the caches makes the next read of any property go back through the
        ''' tear-off and register a new parameter. The FlushWhereParameters call handles the query's
        ''' side of the reset.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Clears every cache field declared above, one line each. A field left off this list
            ' would keep returning its old parameter after a reset, and that parameter would not
            ' be registered again.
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
            ' Runs after all caches are Nothing and acts on whatever _entity holds at that moment.
            ' If the public _entity field was replaced after conditions were added, the flush goes
            ' to the new entity's query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Read by TearOffWhereParameter on every property access and by WhereClauseReset. It is
        ''' assigned by the constructor, but being Public it can also be reassigned from outside the
        ''' class.
        ''' </summary>
        Public _entity As BusinessEntity
    End Class

#End Region 'Where Clause
End Class
