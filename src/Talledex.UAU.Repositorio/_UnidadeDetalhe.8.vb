' Builds query filters and aggregate selectors for the unit-detail entity, one per named column,
' as part of a larger partial class. In WhereClause, each TearOffWhereParameter property creates a
' fresh equality WhereParameter for its column and registers it with the owning entity's Query at
' once, so just reading the property adds a condition. AggregateClause keeps the entity it was
' built for and creates one TearOffAggregateParameter on demand. Its per-column properties fetch
' an AggregateParameter from that tear-off once and cache it in a private field. The where side
' therefore adds a condition on every read, while the aggregate side returns the same object on
' every read after the first.
Imports Talledex.UAU.DAL
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices


Partial Public MustInherit Class _UnidadeDetalhe
    Inherits SqlClientEntity
#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public class TearOffWhereParameter

            ''' <summary>
            ''' Reading this property has a side effect. Each Get builds a new WhereParameter and
            ''' appends it to the entity's query, so two reads while building one query add two
            ''' equality conditions on FrenteShop_udt, not one. Keep the returned object and work
            ''' with it rather than reading the property again.
            ''' </summary>
            Public ReadOnly Property FrenteShop_udt() As WhereParameter
                Get
                    ' The column string is not checked by the compiler, so it must match the
                    ' column name exactly. Parameters.FrenteShop_udt supplies the parameter
                    ' definition for that same column. Every property in this class uses Equal.
                    Dim where As WhereParameter = New WhereParameter("FrenteShop_udt", Parameters.FrenteShop_udt, WhereParameter.Operand.Equal)
                    ' The getter dereferences Me._clause and then its _entity, so both must be set
                    ' before the property is read, or a NullReferenceException is raised. The
                    ' parameter is registered under the entity's QuerySource, so the caller never
                    ' adds it to the query itself.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object returned is the same instance just passed to AddWhereParemeter,
                    ' not a second new one.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as FrenteShop_udt: each read adds one more equality filter on
            ''' LarguraShop_udt to the entity's query.
            ''' </summary>
            Public ReadOnly Property LarguraShop_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("LarguraShop_udt", Parameters.LarguraShop_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column string and the Parameters member share the name ProfundShop_udt, so
            ''' renaming the column means changing both places in this getter.
            ''' </summary>
            Public ReadOnly Property ProfundShop_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ProfundShop_udt", Parameters.ProfundShop_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' In a loop that reads AreaUtilConstruida_udt n times, the query gains n separate
            ''' entries for this column. Read it once per condition you mean to add.
            ''' </summary>
            Public ReadOnly Property AreaUtilConstruida_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AreaUtilConstruida_udt", Parameters.AreaUtilConstruida_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This property only ever produces an Equal comparison on NumFatorLocal_udt; no other
            ''' operand is chosen here.
            ''' </summary>
            Public ReadOnly Property NumFatorLocal_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumFatorLocal_udt", Parameters.NumFatorLocal_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every tear-off here, DataContrato_udt is created and registered on each Get,
            ''' with no caching between reads.
            ''' </summary>
            Public ReadOnly Property DataContrato_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataContrato_udt", Parameters.DataContrato_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The new parameter is registered before it is returned, so even a read whose result
            ''' is discarded leaves an UnidadesCRD_udt condition on the query.
            ''' </summary>
            Public ReadOnly Property UnidadesCRD_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UnidadesCRD_udt", Parameters.UnidadesCRD_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorM2_udt follows the same build, register, return order. Returning before
            ''' registering would leave the filter off the query.
            ''' </summary>
            Public ReadOnly Property ValorM2_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorM2_udt", Parameters.ValorM2_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The PorcentCRD_udt condition is tied to the query of the entity reached through the
            ''' owning clause, not to any other entity.
            ''' </summary>
            Public ReadOnly Property PorcentCRD_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcentCRD_udt", Parameters.PorcentCRD_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The AreaTotalConstruida_udt string must stay in step with
            ''' Parameters.AreaTotalConstruida_udt, since both name the same column.
            ''' </summary>
            Public ReadOnly Property AreaTotalConstruida_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AreaTotalConstruida_udt", Parameters.AreaTotalConstruida_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds one more NumEnd_udt equality condition. Nothing in the getter checks
            ''' whether one was already added.
            ''' </summary>
            Public ReadOnly Property NumEnd_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumEnd_udt", Parameters.NumEnd_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading AreaTerreno_udt needs the clause and its entity to be present, for the same
            ''' reason as FrenteShop_udt.
            ''' </summary>
            Public ReadOnly Property AreaTerreno_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AreaTerreno_udt", Parameters.AreaTerreno_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeBanheiros_udt is registered under the entity's QuerySource, like every tear-off
            ''' property in this class.
            ''' </summary>
            Public ReadOnly Property QtdeBanheiros_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeBanheiros_udt", Parameters.QtdeBanheiros_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A fresh TipoImovelDAI_udt parameter is created per read, so the objects from two
            ''' reads are distinct and both are registered.
            ''' </summary>
            Public ReadOnly Property TipoImovelDAI_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoImovelDAI_udt", Parameters.TipoImovelDAI_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumQT_udt uses the same equality-only, register-on-read pattern as the other
            ''' tear-off properties.
            ''' </summary>
            Public ReadOnly Property NumQT_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumQT_udt", Parameters.NumQT_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Pavimento_udt filter goes into the query as soon as the property is read.
            ''' </summary>
            Public ReadOnly Property Pavimento_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Pavimento_udt", Parameters.Pavimento_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' IdentificacaoOnus_udt: the column string and the Parameters member must name the
            ''' same column for the filter to apply to it.
            ''' </summary>
            Public ReadOnly Property IdentificacaoOnus_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IdentificacaoOnus_udt", Parameters.IdentificacaoOnus_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds a separate ClassificacaoDirecionamento_udt equality condition to the
            ''' entity's query.
            ''' </summary>
            Public ReadOnly Property ClassificacaoDirecionamento_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ClassificacaoDirecionamento_udt", Parameters.ClassificacaoDirecionamento_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' StatusUnidade_udt is built and registered on each Get. The returned object is the
            ''' one that was registered.
            ''' </summary>
            Public ReadOnly Property StatusUnidade_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusUnidade_udt", Parameters.StatusUnidade_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoUnidMultipropriedade_udt follows the shared pattern: new parameter, Equal
            ''' operand, added to the query, returned.
            ''' </summary>
            Public ReadOnly Property TipoUnidMultipropriedade_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoUnidMultipropriedade_udt", Parameters.TipoUnidMultipropriedade_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumUnidFisica_udt, like the other properties in this tear-off, adds a condition on
            ''' every read, so read it once per condition.
            ''' </summary>
            Public ReadOnly Property NumUnidFisica_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumUnidFisica_udt", Parameters.NumUnidFisica_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class
#End Region	

    End Class
#End Region

#Region "Aggregate Clause"
    <ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity the aggregate parameters belong to. The tear-off built later receives
        ''' this clause rather than the entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created on first access and reused afterwards. Every column property
        ''' below therefore draws from one TearOffAggregateParameter per clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' A Nothing test is the only guard. The first reader creates the tear-off, and
                ' each later reader gets that same instance.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Set only by the constructor; nothing in this class reassigns it.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Dim at class level declares a private field. It stays Nothing until TearOff is first
        ''' read.
        ''' </summary>
        Dim _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Nothing here means "not fetched yet". After the first read of Empresa_udt, the field
        ''' holds the tear-off's parameter for the life of this clause.
        ''' </summary>
        Private _Empresa_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Unlike the where tear-off, repeated reads do not go back to the tear-off. Three reads of
        ''' Empresa_udt call TearOff.Empresa_udt once and return the same object all three times.
        ''' </summary>
        Public ReadOnly Property Empresa_udt() As AggregateParameter
            Get
                If _Empresa_udt_W Is Nothing Then
                    _Empresa_udt_W = TearOff.Empresa_udt
                End If
                Return _Empresa_udt_W
            End Get
        End Property

        Private _Prod_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property Prod_udt() As AggregateParameter
            Get
                ' If TearOff.Prod_udt returned Nothing, this check would run again on the next
                ' read, because Nothing is also the "not cached" marker.
                If _Prod_udt_W Is Nothing Then
                    _Prod_udt_W = TearOff.Prod_udt
                End If
                Return _Prod_udt_W
            End Get
        End Property

        Private _NumPer_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Reading NumPer_udt also forces TearOff into existence if this is the first property used
        ''' on the clause.
        ''' </summary>
        Public ReadOnly Property NumPer_udt() As AggregateParameter
            Get
                If _NumPer_udt_W Is Nothing Then
                    _NumPer_udt_W = TearOff.NumPer_udt
                End If
                Return _NumPer_udt_W
            End Get
        End Property

        Private _ComplEnd_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The cache field and the tear-off are separate. Setting _ComplEnd_udt_W back to Nothing
        ''' inside the class would make the next read fetch again, while the tear-off itself would
        ''' be kept.
        ''' </summary>
        Public ReadOnly Property ComplEnd_udt() As AggregateParameter
            Get
                If _ComplEnd_udt_W Is Nothing Then
                    _ComplEnd_udt_W = TearOff.ComplEnd_udt
                End If
                Return _ComplEnd_udt_W
            End Get
        End Property

        Private _ReferEnd_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' ReferEnd_udt caches its parameter on first read, like every other aggregate property on
        ''' this clause.
        ''' </summary>
        Public ReadOnly Property ReferEnd_udt() As AggregateParameter
            Get
                If _ReferEnd_udt_W Is Nothing Then
                    _ReferEnd_udt_W = TearOff.ReferEnd_udt
                End If
                Return _ReferEnd_udt_W
            End Get
        End Property

        Private _DiasAlugar_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property DiasAlugar_udt() As AggregateParameter
            Get
                If _DiasAlugar_udt_W Is Nothing Then
                    _DiasAlugar_udt_W = TearOff.DiasAlugar_udt
                End If
                Return _DiasAlugar_udt_W
            End Get
        End Property

        Private _PorcTaxaAdm_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' PorcTaxaAdm_udt is read through the TearOff property, never through _tearOff directly,
        ''' so the tear-off is always created before use.
        ''' </summary>
        Public ReadOnly Property PorcTaxaAdm_udt() As AggregateParameter
            Get
                If _PorcTaxaAdm_udt_W Is Nothing Then
                    _PorcTaxaAdm_udt_W = TearOff.PorcTaxaAdm_udt
                End If
                Return _PorcTaxaAdm_udt_W
            End Get
        End Property

        Private _ValCondominio_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property ValCondominio_udt() As AggregateParameter
            Get
                If _ValCondominio_udt_W Is Nothing Then
                    _ValCondominio_udt_W = TearOff.ValCondominio_udt
                End If
                Return _ValCondominio_udt_W
            End Get
        End Property

        Private _CodPesCapta_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' CodPesCapta_udt: the first read stores the tear-off's parameter, and later reads skip
        ''' the tear-off entirely.
        ''' </summary>
        Public ReadOnly Property CodPesCapta_udt() As AggregateParameter
            Get
                If _CodPesCapta_udt_W Is Nothing Then
                    _CodPesCapta_udt_W = TearOff.CodPesCapta_udt
                End If
                Return _CodPesCapta_udt_W
            End Get
        End Property

        Private _DataCapta_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCapta_udt() As AggregateParameter
            Get
                If _DataCapta_udt_W Is Nothing Then
                    _DataCapta_udt_W = TearOff.DataCapta_udt
                End If
                Return _DataCapta_udt_W
            End Get
        End Property

        Private _UsrCad_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' UsrCad_udt uses the same check, fetch, store and return order. Returning before storing
        ''' would make every read fetch again.
        ''' </summary>
        Public ReadOnly Property UsrCad_udt() As AggregateParameter
            Get
                If _UsrCad_udt_W Is Nothing Then
                    _UsrCad_udt_W = TearOff.UsrCad_udt
                End If
                Return _UsrCad_udt_W
            End Get
        End Property

        Private _DataCad_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_udt() As AggregateParameter
            Get
                If _DataCad_udt_W Is Nothing Then
                    _DataCad_udt_W = TearOff.DataCad_udt
                End If
                Return _DataCad_udt_W
            End Get
        End Property

        Private _TipoContrato_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property TipoContrato_udt() As AggregateParameter
            Get
                If _TipoContrato_udt_W Is Nothing Then
                    _TipoContrato_udt_W = TearOff.TipoContrato_udt
                End If
                Return _TipoContrato_udt_W
            End Get
        End Property

        Private _NumEdf_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Each aggregate property has its own cache field, so reading NumEdf_udt does not fill the
        ''' cache of any other column.
        ''' </summary>
        Public ReadOnly Property NumEdf_udt() As AggregateParameter
            Get
                If _NumEdf_udt_W Is Nothing Then
                    _NumEdf_udt_W = TearOff.NumEdf_udt
                End If
                Return _NumEdf_udt_W
            End Get
        End Property

        Private _NumFin_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property NumFin_udt() As AggregateParameter
            Get
                If _NumFin_udt_W Is Nothing Then
                    _NumFin_udt_W = TearOff.NumFin_udt
                End If
                Return _NumFin_udt_W
            End Get
        End Property

        Private _NumBrrLogBrr_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property NumBrrLogBrr_udt() As AggregateParameter
            Get
                If _NumBrrLogBrr_udt_W Is Nothing Then
                    _NumBrrLogBrr_udt_W = TearOff.NumBrrLogBrr_udt
                End If
                Return _NumBrrLogBrr_udt_W
            End Get
        End Property

        Private _NumLogrLogBrr_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' NumLogrLogBrr_udt returns whatever the tear-off supplied on first read, for as long as
        ''' this clause lives.
        ''' </summary>
        Public ReadOnly Property NumLogrLogBrr_udt() As AggregateParameter
            Get
                If _NumLogrLogBrr_udt_W Is Nothing Then
                    _NumLogrLogBrr_udt_W = TearOff.NumLogrLogBrr_udt
                End If
                Return _NumLogrLogBrr_udt_W
            End Get
        End Property

        Private _Anuncio_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property Anuncio_udt() As AggregateParameter
            Get
                If _Anuncio_udt_W Is Nothing Then
                    _Anuncio_udt_W = TearOff.Anuncio_udt
                End If
                Return _Anuncio_udt_W
            End Get
        End Property

        Private _CodPesRespon_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' On CodPesRespon_udt, as on the other aggregate properties, the lazy check is not
        ''' synchronized. The first read to finish the assignment decides the cached value.
        ''' </summary>
        Public ReadOnly Property CodPesRespon_udt() As AggregateParameter
            Get
                If _CodPesRespon_udt_W Is Nothing Then
                    _CodPesRespon_udt_W = TearOff.CodPesRespon_udt
                End If
                Return _CodPesRespon_udt_W
            End Get
        End Property

        Private _ReterPrimAluguel_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property ReterPrimAluguel_udt() As AggregateParameter
            Get
                If _ReterPrimAluguel_udt_W Is Nothing Then
                    _ReterPrimAluguel_udt_W = TearOff.ReterPrimAluguel_udt
                End If
                Return _ReterPrimAluguel_udt_W
            End Get
        End Property

        Private _NaoDeclaraDimob_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property NaoDeclaraDimob_udt() As AggregateParameter
            Get
                If _NaoDeclaraDimob_udt_W Is Nothing Then
                    _NaoDeclaraDimob_udt_W = TearOff.NaoDeclaraDimob_udt
                End If
                Return _NaoDeclaraDimob_udt_W
            End Get
        End Property

        Private _TipoImovel_Udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The property name keeps the capital U of TipoImovel_Udt, and so do its cache field and
        ''' the tear-off member it reads.
        ''' </summary>
        Public ReadOnly Property TipoImovel_Udt() As AggregateParameter
            Get
                If _TipoImovel_Udt_W Is Nothing Then
                    _TipoImovel_Udt_W = TearOff.TipoImovel_Udt
                End If
                Return _TipoImovel_Udt_W
            End Get
        End Property

        Private _Descr_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property Descr_udt() As AggregateParameter
            Get
                If _Descr_udt_W Is Nothing Then
                    _Descr_udt_W = TearOff.Descr_udt
                End If
                Return _Descr_udt_W
            End Get
        End Property

        Private _QtdeParcPrimAluguel_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' QtdeParcPrimAluguel_udt: once cached, later changes on the tear-off side do not replace
        ''' this field, since it is never reassigned after the first fetch.
        ''' </summary>
        Public ReadOnly Property QtdeParcPrimAluguel_udt() As AggregateParameter
            Get
                If _QtdeParcPrimAluguel_udt_W Is Nothing Then
                    _QtdeParcPrimAluguel_udt_W = TearOff.QtdeParcPrimAluguel_udt
                End If
                Return _QtdeParcPrimAluguel_udt_W
            End Get
        End Property

        Private _PorcPrimAluguel_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property PorcPrimAluguel_udt() As AggregateParameter
            Get
                If _PorcPrimAluguel_udt_W Is Nothing Then
                    _PorcPrimAluguel_udt_W = TearOff.PorcPrimAluguel_udt
                End If
                Return _PorcPrimAluguel_udt_W
            End Get
        End Property

        Private _QtdeAnuncio_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property QtdeAnuncio_udt() As AggregateParameter
            Get
                If _QtdeAnuncio_udt_W Is Nothing Then
                    _QtdeAnuncio_udt_W = TearOff.QtdeAnuncio_udt
                End If
                Return _QtdeAnuncio_udt_W
            End Get
        End Property

        Private _QtdeQuarto_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' QtdeQuarto_udt follows the same lazy, per-clause caching as the properties above it.
        ''' </summary>
        Public ReadOnly Property QtdeQuarto_udt() As AggregateParameter
            Get
                If _QtdeQuarto_udt_W Is Nothing Then
                    _QtdeQuarto_udt_W = TearOff.QtdeQuarto_udt
                End If
                Return _QtdeQuarto_udt_W
            End Get
        End Property

        Private _QtdeSuite_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property QtdeSuite_udt() As AggregateParameter
            Get
                If _QtdeSuite_udt_W Is Nothing Then
                    _QtdeSuite_udt_W = TearOff.QtdeSuite_udt
                End If
                Return _QtdeSuite_udt_W
            End Get
        End Property

        Private _QtdeGaragem_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property QtdeGaragem_udt() As AggregateParameter
            Get
                If _QtdeGaragem_udt_W Is Nothing Then
                    _QtdeGaragem_udt_W = TearOff.QtdeGaragem_udt
                End If
                Return _QtdeGaragem_udt_W
            End Get
        End Property

        Private _TipoUnidShop_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' TipoUnidShop_udt reads the tear-off once per clause instance. A new AggregateClause
        ''' starts with all of its caches set to Nothing.
        ''' </summary>
        Public ReadOnly Property TipoUnidShop_udt() As AggregateParameter
            Get
                If _TipoUnidShop_udt_W Is Nothing Then
                    _TipoUnidShop_udt_W = TearOff.TipoUnidShop_udt
                End If
                Return _TipoUnidShop_udt_W
            End Get
        End Property

        Private _NumLojaShop_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property NumLojaShop_udt() As AggregateParameter
            Get
                If _NumLojaShop_udt_W Is Nothing Then
                    _NumLojaShop_udt_W = TearOff.NumLojaShop_udt
                End If
                Return _NumLojaShop_udt_W
            End Get
        End Property

        Private _FrenteShop_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' FrenteShop_udt also exists on the where tear-off. There, every read registers a new
        ''' filter; here, the first read's object is cached and returned.
        ''' </summary>
        Public ReadOnly Property FrenteShop_udt() As AggregateParameter
            Get
                If _FrenteShop_udt_W Is Nothing Then
                    _FrenteShop_udt_W = TearOff.FrenteShop_udt
                End If
                Return _FrenteShop_udt_W
            End Get
        End Property

        Private _LarguraShop_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property LarguraShop_udt() As AggregateParameter
            Get
                If _LarguraShop_udt_W Is Nothing Then
                    _LarguraShop_udt_W = TearOff.LarguraShop_udt
                End If
                Return _LarguraShop_udt_W
            End Get
        End Property

        Private _ProfundShop_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property ProfundShop_udt() As AggregateParameter
            Get
                If _ProfundShop_udt_W Is Nothing Then
                    _ProfundShop_udt_W = TearOff.ProfundShop_udt
                End If
                Return _ProfundShop_udt_W
            End Get
        End Property

        Private _AreaUtilConstruida_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' AreaUtilConstruida_udt caches in the same way. Two clauses built for the same entity
        ''' keep separate caches and separate tear-offs.
        ''' </summary>
        Public ReadOnly Property AreaUtilConstruida_udt() As AggregateParameter
            Get
                If _AreaUtilConstruida_udt_W Is Nothing Then
                    _AreaUtilConstruida_udt_W = TearOff.AreaUtilConstruida_udt
                End If
                Return _AreaUtilConstruida_udt_W
            End Get
        End Property

        Private _NumFatorLocal_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property NumFatorLocal_udt() As AggregateParameter
            Get
                If _NumFatorLocal_udt_W Is Nothing Then
                    _NumFatorLocal_udt_W = TearOff.NumFatorLocal_udt
                End If
                Return _NumFatorLocal_udt_W
            End Get
        End Property

        Private _DataContrato_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property DataContrato_udt() As AggregateParameter
            Get
                If _DataContrato_udt_W Is Nothing Then
                    _DataContrato_udt_W = TearOff.DataContrato_udt
                End If
                Return _DataContrato_udt_W
            End Get
        End Property

        Private _UnidadesCRD_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' UnidadesCRD_udt: if TearOff.UnidadesCRD_udt returns Nothing, the next read asks the
        ''' tear-off again.
        ''' </summary>
        Public ReadOnly Property UnidadesCRD_udt() As AggregateParameter
            Get
                If _UnidadesCRD_udt_W Is Nothing Then
                    _UnidadesCRD_udt_W = TearOff.UnidadesCRD_udt
                End If
                Return _UnidadesCRD_udt_W
            End Get
        End Property

        Private _ValorM2_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property ValorM2_udt() As AggregateParameter
            Get
                If _ValorM2_udt_W Is Nothing Then
                    _ValorM2_udt_W = TearOff.ValorM2_udt
                End If
                Return _ValorM2_udt_W
            End Get
        End Property

        Private _PorcentCRD_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property PorcentCRD_udt() As AggregateParameter
            Get
                If _PorcentCRD_udt_W Is Nothing Then
                    _PorcentCRD_udt_W = TearOff.PorcentCRD_udt
                End If
                Return _PorcentCRD_udt_W
            End Get
        End Property

        Private _AreaTotalConstruida_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' AreaTotalConstruida_udt is fetched from the tear-off only while its cache field is
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property AreaTotalConstruida_udt() As AggregateParameter
            Get
                If _AreaTotalConstruida_udt_W Is Nothing Then
                    _AreaTotalConstruida_udt_W = TearOff.AreaTotalConstruida_udt
                End If
                Return _AreaTotalConstruida_udt_W
            End Get
        End Property

        Private _NumEnd_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property NumEnd_udt() As AggregateParameter
            Get
                If _NumEnd_udt_W Is Nothing Then
                    _NumEnd_udt_W = TearOff.NumEnd_udt
                End If
                Return _NumEnd_udt_W
            End Get
        End Property

        Private _AreaTerreno_udt_W As AggregateParameter = Nothing
        Public ReadOnly Property AreaTerreno_udt() As AggregateParameter
            Get
                If _AreaTerreno_udt_W Is Nothing Then
                    _AreaTerreno_udt_W = TearOff.AreaTerreno_udt
                End If
                Return _AreaTerreno_udt_W
            End Get
        End Property

        Private _QtdeBanheiros_udt_W As AggregateParameter = Nothing
        ''' <summary>
        ''' QtdeBanheiros_udt, like every other aggregate property in this class, returns the same
        ''' cached object on every read after the first.
        ''' </summary>
        Public ReadOnly Property QtdeBanheiros_udt() As AggregateParameter
            Get
                If _QtdeBanheiros_udt_W Is Nothing Then
                    _QtdeBanheiros_udt_W = TearOff.QtdeBanheiros_udt
                End If
                Return _QtdeBanheiros_udt_W
            End Get
        End Property

        Private _TipoImovelDAI_udt_W As AggregateParameter = Nothing

        Private _NumQT_udt_W As AggregateParameter = Nothing

        Private _Pavimento_udt_W As AggregateParameter = Nothing

        Private _IdentificacaoOnus_udt_W As AggregateParameter = Nothing

        Private _ClassificacaoDirecionamento_udt_W As AggregateParameter = Nothing

        Private _StatusUnidade_udt_W As AggregateParameter = Nothing

        Private _TipoUnidMultipropriedade_udt_W As AggregateParameter = Nothing

        Private _NumUnidFisica_udt_W As AggregateParameter = Nothing

    End Class
#End Region	

End Class
