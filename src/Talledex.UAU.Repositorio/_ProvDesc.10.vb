' Builds aggregate query parameters for the _ProvDesc entity, one for each column, and records
' them on the entity's query. AggregateClause exposes a read-only property per column. On first
' read it takes the parameter from the same-named member of TearOff, caches it in a matching _W
' field, and returns that cached object on every later read. The nested TearOffAggregateParameter
' getters do the building: each call creates a new AggregateParameter that pairs the column's name
' with the matching _ProvDesc.Parameters entry, adds it to the owning clause entity's query, and
' returns it. AggregateClauseReset clears every cache field and then flushes the query's aggregate
' parameters, so the next property read builds and registers a fresh parameter.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDesc
    Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

#Region "Aggregate Parameters"

        ''' <summary>
        ''' Lazily cached accessor for this column. The TearOff getter runs only while the cache
        ''' field is Nothing, so reading the property many times yields one object rather than one
        ''' per read.
        ''' </summary>
        Public ReadOnly Property DiasTrabDescRescisao_PD() As AggregateParameter
            Get
                ' A Nothing cache marks either a first read or a read after AggregateClauseReset.
                ' In both cases the parameter has to be fetched again.
                If _DiasTrabDescRescisao_PD_W Is Nothing Then
                    ' The tear-off getters below each register a new parameter on the entity
                    ' query. Caching the result here means that registration happens once per
                    ' reset cycle, not on every read.
                    _DiasTrabDescRescisao_PD_W = TearOff.DiasTrabDescRescisao_PD
                End If
                ' Later reads return this same instance, so callers that change it are all
                ' changing the one object held in the cache.
                Return _DiasTrabDescRescisao_PD_W
            End Get
        End Property
        ''' <summary>
        ''' Same lazy pattern as the other columns. For example, the first read finds
        ''' _CapEstorno_PD_W empty and calls TearOff.CapEstorno_PD, a second read returns the stored
        ''' object, and a read after AggregateClauseReset calls TearOff again.
        ''' </summary>
        Public ReadOnly Property CapEstorno_PD() As AggregateParameter
            Get
                ' The cache test is a reference check against Nothing only; the contents of a
                ' cached parameter are never inspected here.
                If _CapEstorno_PD_W Is Nothing Then
                    _CapEstorno_PD_W = TearOff.CapEstorno_PD
                End If
                Return _CapEstorno_PD_W
            End Get
        End Property
        ''' <summary>
        ''' Cached accessor for the observation column. Its cache field is one of those cleared in
        ''' AggregateClauseReset, so a reset forces this getter to rebuild it.
        ''' </summary>
        Public ReadOnly Property Observacao_PD() As AggregateParameter
            Get
                ' On an empty cache the getter falls through to the tear-off, which both builds
                ' and registers the parameter.
                If _Observacao_PD_W Is Nothing Then
                    _Observacao_PD_W = TearOff.Observacao_PD
                End If
                Return _Observacao_PD_W
            End Get
        End Property
        ''' <summary>
        ''' Cached accessor for the allocation column. It follows the same fetch-once-then-reuse
        ''' rule as its neighbours.
        ''' </summary>
        Public ReadOnly Property Alocacao_PD() As AggregateParameter
            Get
                If _Alocacao_PD_W Is Nothing Then
                    _Alocacao_PD_W = TearOff.Alocacao_PD
                End If
                Return _Alocacao_PD_W
            End Get
        End Property
        ''' <summary>
        ''' Cached accessor for the allocation days-worked discount column. The value is built
        ''' through TearOff on first use and reused until the next reset.
        ''' </summary>
        Public ReadOnly Property AlocacaoDiasTrabDesc_PD() As AggregateParameter
            Get
                If _AlocacaoDiasTrabDesc_PD_W Is Nothing Then
                    _AlocacaoDiasTrabDesc_PD_W = TearOff.AlocacaoDiasTrabDesc_PD
                End If
                Return _AlocacaoDiasTrabDesc_PD_W
            End Get
        End Property
        ''' <summary>
        ''' Last cached accessor in this group. Like the others, its cache field is cleared in
        ''' AggregateClauseReset so that a reset invalidates it.
        ''' </summary>
        Public ReadOnly Property IncImp_PD() As AggregateParameter
            Get
                ' The cache field and the TearOff member share the column name, and that shared
                ' name is what keeps each cache tied to the right column.
                If _IncImp_PD_W Is Nothing Then
                    _IncImp_PD_W = TearOff.IncImp_PD
                End If
                Return _IncImp_PD_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to its starting state. Every _W cache field is set to Nothing, then
        ''' the entity query's aggregate parameters are flushed. Call it before assembling a new
        ''' aggregate query so that old parameters neither stay cached here nor stay registered on
        ''' the query.
        ''' </summary>
        Public Sub AggregateClauseReset()
            ' The caches are cleared field by field. A new cached column property also needs its
            ' field added to this list, or it would keep serving a parameter from before the
            ' reset.
            _CodProvDesc_PD_W = Nothing
            _Descricao_PD_W = Nothing
            _Tipo_PD_W = Nothing
            _TipoCalculo_PD_W = Nothing
            _QtdeValor_PD_W = Nothing
            _Porcentual_PD_W = Nothing
            _BaseCalculo_PD_W = Nothing
            _HoraExtraDSR_PD_W = Nothing
            _PorcDSR_PD_W = Nothing
            _RAIS_PD_W = Nothing
            _CategDirf_PD_W = Nothing
            _Rescisao_PD_W = Nothing
            _Irrf_PD_W = Nothing
            _Inss_PD_W = Nothing
            _Fgts_PD_W = Nothing
            _DecTerceiro_PD_W = Nothing
            _Ferias_PD_W = Nothing
            _PensaoAl_PD_W = Nothing
            _ContSindical_PD_W = Nothing
            _BaseAdtoQuinz_PD_W = Nothing
            _AtInat_PD_W = Nothing
            _VerbaIrrf_PD_W = Nothing
            _VerbaDec_PD_W = Nothing
            ' The resets follow the order of the columns in the tear-off class, which makes it
            ' easier to check that no cache field has been left out.
            _VerbaInss_PD_W = Nothing
            _Fixo_PD_W = Nothing
            _ValorLimite_PD_W = Nothing
            _ValorExterno_PD_W = Nothing
            _Instituto_PD_W = Nothing
            _UsrCad_PD_W = Nothing
            _DataCad_PD_W = Nothing
            _CodEntidade_PD_W = Nothing
            _Cap_PD_W = Nothing
            _UsrAlt_PD_W = Nothing
            _DataAlt_PD_W = Nothing
            _Retencao_PD_W = Nothing
            _CodTv_PD_W = Nothing
            _CodPesFav_PD_W = Nothing
            _ChequeNominal_PD_W = Nothing
            ' Clearing a field that was never filled is harmless: it is already Nothing, and the
            ' assignment just leaves it that way.
            _DiasTrab_PD_W = Nothing
            _CodEventoRes_PD_W = Nothing
            _CodEventoPonto_PD_W = Nothing
            _Anexos_PD_W = Nothing
            _Salario_PD_W = Nothing
            _Natureza_PD_W = Nothing
            _NumProcINSS_PD_W = Nothing
            _NumProcIRRF_PD_W = Nothing
            _NumProcFGTS_PD_W = Nothing
            _VerbaIrrfPlr_PD_W = Nothing
            _DiasHoras_PD_W = Nothing
            _CodIncINSS_PD_W = Nothing
            _CodIncIRRF_PD_W = Nothing
            _CodIncFGTS_PD_W = Nothing
            _ExtensaoDecisao_PD_W = Nothing
            _InicioValidade_PD_W = Nothing
            _TerminoValidade_PD_W = Nothing
            _DiasTrabDescFolha_PD_W = Nothing
            _DiasTrabDescAdiant_PD_W = Nothing
            ' The six fields from here to the end are the caches behind the properties declared at
            ' the top of this clause.
            _DiasTrabDescRescisao_PD_W = Nothing
            _CapEstorno_PD_W = Nothing
            _Observacao_PD_W = Nothing
            _Alocacao_PD_W = Nothing
            _AlocacaoDiasTrabDesc_PD_W = Nothing
            ' This is the last cache field. After this line every column getter will go back to
            ' TearOff on its next read.
            _IncImp_PD_W = Nothing
            ' The flush runs after the caches are cleared. Between those two steps no getter can
            ' hand back a parameter that the query no longer holds, and on the next read each
            ' column registers again through its tear-off getter.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

#End Region

#Region "TearOff Aggregate Parameters"

        ''' <summary>
        ''' Marked ComVisible(False), so COM callers cannot see this type. It builds a new
        ''' AggregateParameter on every property read and registers it with the query of the clause
        ''' it was constructed with.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' This is the owning clause. Every getter reaches the entity's query through it, so it
            ''' must be set before any property is read.
            ''' </summary>
            Private _clause As _ProvDesc.AggregateClause

            ''' <summary>
            ''' Stores the clause. No Nothing check is made here, so a Nothing clause only fails
            ''' later, with a NullReferenceException on the first getter that dereferences
            ''' _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As _ProvDesc.AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the cached properties in AggregateClause, this getter has no memory. Each
            ''' read creates and registers another parameter, so two direct reads put two
            ''' CodProvDesc_PD parameters on the query.
            ''' </summary>
            Public ReadOnly Property CodProvDesc_PD() As AggregateParameter
                Get
                    ' The string name is the same text as the property and the Parameters member.
                    ' Keep all three in step if a column is renamed, otherwise the parameter is
                    ' labelled with one column and bound to another.
                    Dim e As New AggregateParameter("CodProvDesc_PD", _ProvDesc.Parameters.CodProvDesc_PD)
                    ' Registration is a side effect of reading the property: the parameter is on
                    ' the query before the caller gets it back.
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    ' The caller receives the same instance that was just registered, so any
                    ' settings it applies afterwards are made on the object the query holds.
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Same build-register-return sequence, here for the description column.
            ''' </summary>
            Public ReadOnly Property Descricao_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Descricao_PD", _ProvDesc.Parameters.Descricao_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Each read adds a Tipo_PD parameter. For example, reading this property three times
            ''' without going through the cached wrapper registers three separate parameters.
            ''' </summary>
            Public ReadOnly Property Tipo_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Tipo_PD", _ProvDesc.Parameters.Tipo_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property TipoCalculo_PD() As AggregateParameter
                Get
                    ' The column name and the Parameters entry are both TipoCalculo_PD. The string
                    ' and the parameter definition have to point at the same column.
                    Dim e As New AggregateParameter("TipoCalculo_PD", _ProvDesc.Parameters.TipoCalculo_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property QtdeValor_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("QtdeValor_PD", _ProvDesc.Parameters.QtdeValor_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property Porcentual_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Porcentual_PD", _ProvDesc.Parameters.Porcentual_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Builds the calculation-base parameter and adds it to the query at once. Nothing here
            ''' checks whether the query already has one.
            ''' </summary>
            Public ReadOnly Property BaseCalculo_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("BaseCalculo_PD", _ProvDesc.Parameters.BaseCalculo_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property HoraExtraDSR_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("HoraExtraDSR_PD", _ProvDesc.Parameters.HoraExtraDSR_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Same pattern for the PorcDSR_PD column. Repeated direct reads add duplicates, just
            ''' as they do for every getter in this class.
            ''' </summary>
            Public ReadOnly Property PorcDSR_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("PorcDSR_PD", _ProvDesc.Parameters.PorcDSR_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property RAIS_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("RAIS_PD", _ProvDesc.Parameters.RAIS_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property CategDirf_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("CategDirf_PD", _ProvDesc.Parameters.CategDirf_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Every getter in this class reaches the query through Me._clause._entity. The entity
            ''' belongs to the clause, and this class holds only a reference to that clause.
            ''' </summary>
            Public ReadOnly Property Rescisao_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Rescisao_PD", _ProvDesc.Parameters.Rescisao_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property Irrf_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Irrf_PD", _ProvDesc.Parameters.Irrf_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' This getter, like the FGTS one that follows, constructs and registers a fresh
            ''' parameter per read.
            ''' </summary>
            Public ReadOnly Property Inss_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Inss_PD", _ProvDesc.Parameters.Inss_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property Fgts_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Fgts_PD", _ProvDesc.Parameters.Fgts_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property DecTerceiro_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("DecTerceiro_PD", _ProvDesc.Parameters.DecTerceiro_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' The vacation column parameter is built from the matching Parameters entry and
            ''' registered before it is returned.
            ''' </summary>
            Public ReadOnly Property Ferias_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Ferias_PD", _ProvDesc.Parameters.Ferias_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property PensaoAl_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("PensaoAl_PD", _ProvDesc.Parameters.PensaoAl_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property ContSindical_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("ContSindical_PD", _ProvDesc.Parameters.ContSindical_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property BaseAdtoQuinz_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("BaseAdtoQuinz_PD", _ProvDesc.Parameters.BaseAdtoQuinz_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Builds the active/inactive column parameter and adds it to the query.
            ''' </summary>
            Public ReadOnly Property AtInat_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("AtInat_PD", _ProvDesc.Parameters.AtInat_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property VerbaIrrf_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("VerbaIrrf_PD", _ProvDesc.Parameters.VerbaIrrf_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property VerbaDec_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("VerbaDec_PD", _ProvDesc.Parameters.VerbaDec_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property VerbaInss_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("VerbaInss_PD", _ProvDesc.Parameters.VerbaInss_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Same sequence: construct from the name and the Parameters entry, register it on the
            ''' entity query, then return it.
            ''' </summary>
            Public ReadOnly Property Fixo_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Fixo_PD", _ProvDesc.Parameters.Fixo_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property ValorLimite_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("ValorLimite_PD", _ProvDesc.Parameters.ValorLimite_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property ValorExterno_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("ValorExterno_PD", _ProvDesc.Parameters.ValorExterno_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Parameter for the Instituto_PD column. Reading it also registers it, whether or not
            ''' the caller goes on to use the result.
            ''' </summary>
            Public ReadOnly Property Instituto_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Instituto_PD", _ProvDesc.Parameters.Instituto_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property UsrCad_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("UsrCad_PD", _ProvDesc.Parameters.UsrCad_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property DataCad_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("DataCad_PD", _ProvDesc.Parameters.DataCad_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Builds the parameter for the entity-code column and records it on the query.
            ''' </summary>
            Public ReadOnly Property CodEntidade_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("CodEntidade_PD", _ProvDesc.Parameters.CodEntidade_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property Cap_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Cap_PD", _ProvDesc.Parameters.Cap_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property UsrAlt_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("UsrAlt_PD", _ProvDesc.Parameters.UsrAlt_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' The DataAlt_PD parameter is created new on each call; it is never cached in this
            ''' class.
            ''' </summary>
            Public ReadOnly Property DataAlt_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("DataAlt_PD", _ProvDesc.Parameters.DataAlt_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property Retencao_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Retencao_PD", _ProvDesc.Parameters.Retencao_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property CodTv_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("CodTv_PD", _ProvDesc.Parameters.CodTv_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Registers a new CodPesFav_PD parameter on the owning entity's query every time it is
            ''' read.
            ''' </summary>
            Public ReadOnly Property CodPesFav_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("CodPesFav_PD", _ProvDesc.Parameters.CodPesFav_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property ChequeNominal_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("ChequeNominal_PD", _ProvDesc.Parameters.ChequeNominal_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property DiasTrab_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("DiasTrab_PD", _ProvDesc.Parameters.DiasTrab_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Column parameter for CodEventoRes_PD, built and registered in the same three steps
            ''' as the others.
            ''' </summary>
            Public ReadOnly Property CodEventoRes_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("CodEventoRes_PD", _ProvDesc.Parameters.CodEventoRes_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property CodEventoPonto_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("CodEventoPonto_PD", _ProvDesc.Parameters.CodEventoPonto_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property Anexos_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Anexos_PD", _ProvDesc.Parameters.Anexos_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property Salario_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Salario_PD", _ProvDesc.Parameters.Salario_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Parameter for the Natureza_PD column. Name string, Parameters entry and property
            ''' name all match.
            ''' </summary>
            Public ReadOnly Property Natureza_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Natureza_PD", _ProvDesc.Parameters.Natureza_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property NumProcINSS_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("NumProcINSS_PD", _ProvDesc.Parameters.NumProcINSS_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property NumProcIRRF_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("NumProcIRRF_PD", _ProvDesc.Parameters.NumProcIRRF_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property NumProcFGTS_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("NumProcFGTS_PD", _ProvDesc.Parameters.NumProcFGTS_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Builds and registers the VerbaIrrfPlr_PD parameter. Its cached counterpart in
            ''' AggregateClause is among the fields cleared by the reset.
            ''' </summary>
            Public ReadOnly Property VerbaIrrfPlr_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("VerbaIrrfPlr_PD", _ProvDesc.Parameters.VerbaIrrfPlr_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property DiasHoras_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("DiasHoras_PD", _ProvDesc.Parameters.DiasHoras_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property CodIncINSS_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("CodIncINSS_PD", _ProvDesc.Parameters.CodIncINSS_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property CodIncIRRF_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("CodIncIRRF_PD", _ProvDesc.Parameters.CodIncIRRF_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Same pattern for CodIncFGTS_PD. Each read appends another parameter to the query.
            ''' </summary>
            Public ReadOnly Property CodIncFGTS_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("CodIncFGTS_PD", _ProvDesc.Parameters.CodIncFGTS_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property ExtensaoDecisao_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("ExtensaoDecisao_PD", _ProvDesc.Parameters.ExtensaoDecisao_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property InicioValidade_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("InicioValidade_PD", _ProvDesc.Parameters.InicioValidade_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property TerminoValidade_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("TerminoValidade_PD", _ProvDesc.Parameters.TerminoValidade_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Constructs the DiasTrabDescFolha_PD parameter and adds it to the entity query before
            ''' returning it.
            ''' </summary>
            Public ReadOnly Property DiasTrabDescFolha_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("DiasTrabDescFolha_PD", _ProvDesc.Parameters.DiasTrabDescFolha_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property DiasTrabDescAdiant_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("DiasTrabDescAdiant_PD", _ProvDesc.Parameters.DiasTrabDescAdiant_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' This getter and the five after it back the cached properties at the top of
            ''' AggregateClause. Read through those properties, each one runs only once per reset.
            ''' </summary>
            Public ReadOnly Property DiasTrabDescRescisao_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("DiasTrabDescRescisao_PD", _ProvDesc.Parameters.DiasTrabDescRescisao_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Builds and registers the CapEstorno_PD parameter. The cached CapEstorno_PD property
            ''' calls this only while its cache field is empty.
            ''' </summary>
            Public ReadOnly Property CapEstorno_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("CapEstorno_PD", _ProvDesc.Parameters.CapEstorno_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property Observacao_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Observacao_PD", _ProvDesc.Parameters.Observacao_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Creates a new Alocacao_PD parameter and records it on the query.
            ''' </summary>
            Public ReadOnly Property Alocacao_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("Alocacao_PD", _ProvDesc.Parameters.Alocacao_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            Public ReadOnly Property AlocacaoDiasTrabDesc_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("AlocacaoDiasTrabDesc_PD", _ProvDesc.Parameters.AlocacaoDiasTrabDesc_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' The last column getter. Like all the others, it creates a parameter, registers it
            ''' and returns it, with no caching or duplicate check.
            ''' </summary>
            Public ReadOnly Property IncImp_PD() As AggregateParameter
                Get
                    Dim e As New AggregateParameter("IncImp_PD", _ProvDesc.Parameters.IncImp_PD)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

        End Class

#End Region

	End Class

#End Region

End Class
