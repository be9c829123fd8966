' Adds per-column filter and aggregate entry points to the _EventoConfirmado entity's query. In
' WhereClause each column property fetches a WhereParameter from TearOff once and keeps it in a
' private field. The getters of TearOffWhereParameter do the real work: each builds an
' Equal-operand WhereParameter for its column and registers it with the owning entity's Query
' against its QuerySource, and does so on every read. WhereClauseReset drops every cached
' parameter and flushes the query's where parameters so a new filter can be built. AggregateClause
' follows the same lazy pattern, creating its TearOffAggregateParameter on first use and caching
' one AggregateParameter per column.
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _EventoConfirmado
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "Parameters"
        ''' <summary>
        ''' All reads of this property share one WhereParameter. The first read fetches it from
        ''' TearOff and stores it in _AcaoEvento_evtc_W, and later reads return that same instance
        ''' until WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property AcaoEvento_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The Is Nothing test is the only guard against a second fetch, so a field left
                ' set from an earlier filter is reused as it is unless WhereClauseReset has run in
                ' between.
                If _AcaoEvento_evtc_W Is Nothing Then
                    _AcaoEvento_evtc_W = TearOff.AcaoEvento_evtc
                End If
                Return _AcaoEvento_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Example: two reads of IdRegistro_evtc in a row fetch from TearOff only on the first. The
        ''' second returns the stored instance, so anything set through either read acts on the same
        ''' parameter object.
        ''' </summary>
        Public ReadOnly Property IdRegistro_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Fetching through TearOff instead of building the parameter here keeps
                ' construction and query registration in one place, the tear-off getter.
                If _IdRegistro_evtc_W Is Nothing Then
                    _IdRegistro_evtc_W = TearOff.IdRegistro_evtc
                End If
                Return _IdRegistro_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for XMLEvento_evtc. Because the field is cleared by WhereClauseReset, one
        ''' fetch happens per reset cycle rather than per read.
        ''' </summary>
        Public ReadOnly Property XMLEvento_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _XMLEvento_evtc_W Is Nothing Then
                    _XMLEvento_evtc_W = TearOff.XMLEvento_evtc
                End If
                Return _XMLEvento_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Same fetch-once pattern for UsrAlt_evtc. The cached parameter stays on this clause
        ''' across reads, so a caller can read it, configure it, and read it again later without
        ''' adding a new one.
        ''' </summary>
        Public ReadOnly Property UsrAlt_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrAlt_evtc_W Is Nothing Then
                    _UsrAlt_evtc_W = TearOff.UsrAlt_evtc
                End If
                Return _UsrAlt_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached CodObr_evtc parameter, fetching it from TearOff when the field is
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property CodObr_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodObr_evtc_W Is Nothing Then
                    _CodObr_evtc_W = TearOff.CodObr_evtc
                End If
                Return _CodObr_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' The cache key is the field alone. If two callers read NumSeqEvtcRetif_evtc, they both
        ''' get one shared parameter, and a change made by one is seen by the other.
        ''' </summary>
        Public ReadOnly Property NumSeqEvtcRetif_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumSeqEvtcRetif_evtc_W Is Nothing Then
                    _NumSeqEvtcRetif_evtc_W = TearOff.NumSeqEvtcRetif_evtc
                End If
                Return _NumSeqEvtcRetif_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for CodEmpEvtcRetif_evtc. Reading the property is enough to fetch it, even if
        ''' the caller only inspects the result.
        ''' </summary>
        Public ReadOnly Property CodEmpEvtcRetif_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodEmpEvtcRetif_evtc_W Is Nothing Then
                    _CodEmpEvtcRetif_evtc_W = TearOff.CodEmpEvtcRetif_evtc
                End If
                Return _CodEmpEvtcRetif_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumCapRH_evtc parameter. Nothing in this getter checks the query's state, so
        ''' after a flush done without WhereClauseReset the field would still hold the earlier
        ''' instance.
        ''' </summary>
        Public ReadOnly Property NumCapRH_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCapRH_evtc_W Is Nothing Then
                    _NumCapRH_evtc_W = TearOff.NumCapRH_evtc
                End If
                Return _NumCapRH_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for DataFolha_evtc, held until WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property DataFolha_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataFolha_evtc_W Is Nothing Then
                    _DataFolha_evtc_W = TearOff.DataFolha_evtc
                End If
                Return _DataFolha_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for VersaoLayout_evtc: fetch on the first read, then return the stored
        ''' instance.
        ''' </summary>
        Public ReadOnly Property VersaoLayout_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VersaoLayout_evtc_W Is Nothing Then
                    _VersaoLayout_evtc_W = TearOff.VersaoLayout_evtc
                End If
                Return _VersaoLayout_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CodResposta_evtc parameter, fetched from TearOff only while the field is Nothing.
        ''' </summary>
        Public ReadOnly Property CodResposta_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodResposta_evtc_W Is Nothing Then
                    _CodResposta_evtc_W = TearOff.CodResposta_evtc
                End If
                Return _CodResposta_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for DataInicio_evtc. Together with DataTermino_evtc it gives two independent
        ''' cached parameters, each fetched and reset on its own field.
        ''' </summary>
        Public ReadOnly Property DataInicio_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataInicio_evtc_W Is Nothing Then
                    _DataInicio_evtc_W = TearOff.DataInicio_evtc
                End If
                Return _DataInicio_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataTermino_evtc parameter, separate from DataInicio_evtc's field, so reading one
        ''' never fetches the other.
        ''' </summary>
        Public ReadOnly Property DataTermino_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataTermino_evtc_W Is Nothing Then
                    _DataTermino_evtc_W = TearOff.DataTermino_evtc
                End If
                Return _DataTermino_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for AtInat_evtc, dropped by WhereClauseReset like the others.
        ''' </summary>
        Public ReadOnly Property AtInat_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AtInat_evtc_W Is Nothing Then
                    _AtInat_evtc_W = TearOff.AtInat_evtc
                End If
                Return _AtInat_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ReciboManual_evtc parameter, fetched from TearOff on the first read after
        ''' construction or after a reset.
        ''' </summary>
        Public ReadOnly Property ReciboManual_evtc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ReciboManual_evtc_W Is Nothing Then
                    _ReciboManual_evtc_W = TearOff.ReciboManual_evtc
                End If
                Return _ReciboManual_evtc_W
            End Get
        End Property

#End Region

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Returns the clause to its empty state. Every cached where field is set to Nothing, and
        ''' then the entity's query is told to flush its where parameters. Clearing the cache and
        ''' flushing belong together. If only the cache were cleared, the next property read would
        ''' build and register a fresh parameter next to whatever the query still holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Each field listed here is one cached parameter. A column added to the clause needs
            ' its field cleared in this list too, or its old instance would survive the reset.
            Me._CodEmp_evtc_W = Nothing
            Me._NumSeq_evtc_W = Nothing
            Me._NumLote_evtc_W = Nothing
            Me._ChaveAcesso_evtc_W = Nothing
            Me._CodTipo_evtc_W = Nothing
            Me._Situacao_evtc_W = Nothing
            Me._GrupoEvento_evtc_W = Nothing
            Me._TipoEnvio_evtc_W = Nothing
            Me._ReciboEntrega_evtc_W = Nothing
            Me._TipoAmbiente_evtc_W = Nothing
            Me._ProcEmissao_evtc_W = Nothing
            Me._VerProcEmissao_evtc_W = Nothing
            Me._CodResProc_evtc_W = Nothing
            Me._DtCadastro_evtc_W = Nothing
            Me._DtEntrega_evtc_W = Nothing
            Me._DtRetorno_evtc_W = Nothing
            Me._Retificacao_evtc_W = Nothing
            Me._AcaoEvento_evtc_W = Nothing
            Me._IdRegistro_evtc_W = Nothing
            Me._XMLEvento_evtc_W = Nothing
            Me._UsrAlt_evtc_W = Nothing
            Me._CodObr_evtc_W = Nothing
            Me._NumSeqEvtcRetif_evtc_W = Nothing
            Me._CodEmpEvtcRetif_evtc_W = Nothing
            Me._NumCapRH_evtc_W = Nothing
            Me._DataFolha_evtc_W = Nothing
            Me._VersaoLayout_evtc_W = Nothing
            Me._CodResposta_evtc_W = Nothing
            Me._DataInicio_evtc_W = Nothing
            Me._DataTermino_evtc_W = Nothing
            Me._AtInat_evtc_W = Nothing
            Me._ReciboManual_evtc_W = Nothing

            ' Runs after the fields are cleared, so the clause's cache and the query's where
            ' parameters are both emptied within this one call.
            Me._entity.Query.FlushWhereParameters()

        End Sub
#End Region

#Region "TearOff's"
        ''' <summary>
        ''' ComVisible(False) keeps this nested class out of COM type exposure even if the assembly
        ''' is COM-visible.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Back-reference to the owning clause. Every getter goes through _clause._entity to
            ''' reach the query and its QuerySource, so a tear-off is tied to one WhereClause for
            ''' its whole life.
            ''' </summary>
            Private _clause As WhereClause

            ''' <summary>
            ''' Stores the clause without checking it. A Nothing clause would only surface as an
            ''' error on the first property read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

#Region "Parameters"
            ''' <summary>
            ''' Unlike the cached properties of WhereClause, this getter has side effects on every
            ''' read. Each read creates a new WhereParameter and registers it with the query, so
            ''' reading CodEmp_evtc twice here leaves two CodEmp_evtc conditions registered.
            ''' </summary>
            Public ReadOnly Property CodEmp_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The parameter is built from three things: the column name as a string, the
                    ' matching definition from Parameters, and an Equal operand. Any other
                    ' comparison must be set on the returned object.
                    Dim where As WhereParameter = New WhereParameter("CodEmp_evtc", Parameters.CodEmp_evtc, WhereParameter.Operand.Equal)
                    ' Registration happens before the parameter is returned, so the query holds it
                    ' even if the caller discards the result.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a new NumSeq_evtc equality parameter on each read.
            ''' </summary>
            Public ReadOnly Property NumSeq_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumSeq_evtc", Parameters.NumSeq_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New NumLote_evtc equality parameter per read, registered with the entity's
            ''' QuerySource.
            ''' </summary>
            Public ReadOnly Property NumLote_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumLote_evtc", Parameters.NumLote_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a ChaveAcesso_evtc equality parameter, a fresh one on every
            ''' call.
            ''' </summary>
            Public ReadOnly Property ChaveAcesso_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ChaveAcesso_evtc", Parameters.ChaveAcesso_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds another CodTipo_evtc parameter to the query, with the Equal operand
            ''' by default.
            ''' </summary>
            Public ReadOnly Property CodTipo_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodTipo_evtc", Parameters.CodTipo_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New Situacao_evtc equality parameter registered per read.
            ''' </summary>
            Public ReadOnly Property Situacao_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Situacao_evtc", Parameters.Situacao_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a GrupoEvento_evtc parameter. The name string must match the
            ''' Parameters entry passed beside it.
            ''' </summary>
            Public ReadOnly Property GrupoEvento_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("GrupoEvento_evtc", Parameters.GrupoEvento_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New TipoEnvio_evtc equality parameter on every read.
            ''' </summary>
            Public ReadOnly Property TipoEnvio_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoEnvio_evtc", Parameters.TipoEnvio_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a ReciboEntrega_evtc equality parameter per read.
            ''' </summary>
            Public ReadOnly Property ReciboEntrega_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ReciboEntrega_evtc", Parameters.ReciboEntrega_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read registers a new TipoAmbiente_evtc parameter with the Equal operand.
            ''' </summary>
            Public ReadOnly Property TipoAmbiente_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoAmbiente_evtc", Parameters.TipoAmbiente_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New ProcEmissao_evtc equality parameter, added to the query on every call.
            ''' </summary>
            Public ReadOnly Property ProcEmissao_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ProcEmissao_evtc", Parameters.ProcEmissao_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a VerProcEmissao_evtc parameter per read.
            ''' </summary>
            Public ReadOnly Property VerProcEmissao_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VerProcEmissao_evtc", Parameters.VerProcEmissao_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New CodResProc_evtc equality parameter registered each time.
            ''' </summary>
            Public ReadOnly Property CodResProc_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodResProc_evtc", Parameters.CodResProc_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds a DtCadastro_evtc parameter with the Equal operand. A date range would need
            ''' the operand changed on the returned object.
            ''' </summary>
            Public ReadOnly Property DtCadastro_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtCadastro_evtc", Parameters.DtCadastro_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New DtEntrega_evtc equality parameter registered per read.
            ''' </summary>
            Public ReadOnly Property DtEntrega_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtEntrega_evtc", Parameters.DtEntrega_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a DtRetorno_evtc parameter on each read.
            ''' </summary>
            Public ReadOnly Property DtRetorno_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtRetorno_evtc", Parameters.DtRetorno_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New Retificacao_evtc equality parameter per call.
            ''' </summary>
            Public ReadOnly Property Retificacao_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Retificacao_evtc", Parameters.Retificacao_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Backs WhereClause.AcaoEvento_evtc. That property calls this getter once and caches
            ''' the result, so through the clause only one AcaoEvento_evtc parameter gets registered
            ''' per reset cycle.
            ''' </summary>
            Public ReadOnly Property AcaoEvento_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AcaoEvento_evtc", Parameters.AcaoEvento_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Backs the cached IdRegistro_evtc property of the clause; reading it here directly
            ''' adds a new parameter each time.
            ''' </summary>
            Public ReadOnly Property IdRegistro_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IdRegistro_evtc", Parameters.IdRegistro_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an XMLEvento_evtc equality parameter.
            ''' </summary>
            Public ReadOnly Property XMLEvento_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("XMLEvento_evtc", Parameters.XMLEvento_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New UsrAlt_evtc parameter per read, which the clause's UsrAlt_evtc property caches.
            ''' </summary>
            Public ReadOnly Property UsrAlt_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAlt_evtc", Parameters.UsrAlt_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a CodObr_evtc equality parameter.
            ''' </summary>
            Public ReadOnly Property CodObr_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodObr_evtc", Parameters.CodObr_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New NumSeqEvtcRetif_evtc parameter registered per read.
            ''' </summary>
            Public ReadOnly Property NumSeqEvtcRetif_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumSeqEvtcRetif_evtc", Parameters.NumSeqEvtcRetif_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a CodEmpEvtcRetif_evtc equality parameter.
            ''' </summary>
            Public ReadOnly Property CodEmpEvtcRetif_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodEmpEvtcRetif_evtc", Parameters.CodEmpEvtcRetif_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New NumCapRH_evtc parameter per read.
            ''' </summary>
            Public ReadOnly Property NumCapRH_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCapRH_evtc", Parameters.NumCapRH_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a DataFolha_evtc equality parameter.
            ''' </summary>
            Public ReadOnly Property DataFolha_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataFolha_evtc", Parameters.DataFolha_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New VersaoLayout_evtc parameter on every read.
            ''' </summary>
            Public ReadOnly Property VersaoLayout_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VersaoLayout_evtc", Parameters.VersaoLayout_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a CodResposta_evtc equality parameter.
            ''' </summary>
            Public ReadOnly Property CodResposta_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodResposta_evtc", Parameters.CodResposta_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New DataInicio_evtc parameter per read, Equal by default.
            ''' </summary>
            Public ReadOnly Property DataInicio_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataInicio_evtc", Parameters.DataInicio_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a DataTermino_evtc equality parameter.
            ''' </summary>
            Public ReadOnly Property DataTermino_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataTermino_evtc", Parameters.DataTermino_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' New AtInat_evtc parameter per read.
            ''' </summary>
            Public ReadOnly Property AtInat_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AtInat_evtc", Parameters.AtInat_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a ReciboManual_evtc equality parameter; the last column in this
            ''' tear-off.
            ''' </summary>
            Public ReadOnly Property ReciboManual_evtc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ReciboManual_evtc", Parameters.ReciboManual_evtc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

#End Region
        End Class
#End Region

    End Class
#End Region

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity this aggregate clause belongs to, typed as the base BusinessEntity
        ''' rather than this class.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Creates the TearOffAggregateParameter on first access, passing this clause, and reuses
        ''' it afterwards. Every column property below goes through this one instance.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                ' Lazy creation means a clause that never reads a column never builds a tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "Parameters"
        ''' <summary>
        ''' Fetches the CodEmp_evtc aggregate parameter from TearOff on the first read and returns
        ''' the stored one after that. This clause shows no reset method, so the cached value stays
        ''' for the clause's lifetime.
        ''' </summary>
        Public ReadOnly Property CodEmp_evtc() As AggregateParameter
            Get
                If _CodEmp_evtc_W Is Nothing Then
                    _CodEmp_evtc_W = TearOff.CodEmp_evtc
                End If
                Return _CodEmp_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumSeq_evtc aggregate parameter, fetched from TearOff while the field is Nothing.
        ''' </summary>
        Public ReadOnly Property NumSeq_evtc() As AggregateParameter
            Get
                If _NumSeq_evtc_W Is Nothing Then
                    _NumSeq_evtc_W = TearOff.NumSeq_evtc
                End If
                Return _NumSeq_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for NumLote_evtc. Repeated reads share one AggregateParameter.
        ''' </summary>
        Public ReadOnly Property NumLote_evtc() As AggregateParameter
            Get
                If _NumLote_evtc_W Is Nothing Then
                    _NumLote_evtc_W = TearOff.NumLote_evtc
                End If
                Return _NumLote_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ChaveAcesso_evtc aggregate parameter.
        ''' </summary>
        Public ReadOnly Property ChaveAcesso_evtc() As AggregateParameter
            Get
                If _ChaveAcesso_evtc_W Is Nothing Then
                    _ChaveAcesso_evtc_W = TearOff.ChaveAcesso_evtc
                End If
                Return _ChaveAcesso_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for CodTipo_evtc through TearOff.
        ''' </summary>
        Public ReadOnly Property CodTipo_evtc() As AggregateParameter
            Get
                If _CodTipo_evtc_W Is Nothing Then
                    _CodTipo_evtc_W = TearOff.CodTipo_evtc
                End If
                Return _CodTipo_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Situacao_evtc aggregate parameter, shared by all reads on this clause.
        ''' </summary>
        Public ReadOnly Property Situacao_evtc() As AggregateParameter
            Get
                If _Situacao_evtc_W Is Nothing Then
                    _Situacao_evtc_W = TearOff.Situacao_evtc
                End If
                Return _Situacao_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for GrupoEvento_evtc.
        ''' </summary>
        Public ReadOnly Property GrupoEvento_evtc() As AggregateParameter
            Get
                If _GrupoEvento_evtc_W Is Nothing Then
                    _GrupoEvento_evtc_W = TearOff.GrupoEvento_evtc
                End If
                Return _GrupoEvento_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached TipoEnvio_evtc aggregate parameter.
        ''' </summary>
        Public ReadOnly Property TipoEnvio_evtc() As AggregateParameter
            Get
                If _TipoEnvio_evtc_W Is Nothing Then
                    _TipoEnvio_evtc_W = TearOff.TipoEnvio_evtc
                End If
                Return _TipoEnvio_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for ReciboEntrega_evtc through TearOff.
        ''' </summary>
        Public ReadOnly Property ReciboEntrega_evtc() As AggregateParameter
            Get
                If _ReciboEntrega_evtc_W Is Nothing Then
                    _ReciboEntrega_evtc_W = TearOff.ReciboEntrega_evtc
                End If
                Return _ReciboEntrega_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached TipoAmbiente_evtc aggregate parameter.
        ''' </summary>
        Public ReadOnly Property TipoAmbiente_evtc() As AggregateParameter
            Get
                If _TipoAmbiente_evtc_W Is Nothing Then
                    _TipoAmbiente_evtc_W = TearOff.TipoAmbiente_evtc
                End If
                Return _TipoAmbiente_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for ProcEmissao_evtc.
        ''' </summary>
        Public ReadOnly Property ProcEmissao_evtc() As AggregateParameter
            Get
                If _ProcEmissao_evtc_W Is Nothing Then
                    _ProcEmissao_evtc_W = TearOff.ProcEmissao_evtc
                End If
                Return _ProcEmissao_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached VerProcEmissao_evtc aggregate parameter.
        ''' </summary>
        Public ReadOnly Property VerProcEmissao_evtc() As AggregateParameter
            Get
                If _VerProcEmissao_evtc_W Is Nothing Then
                    _VerProcEmissao_evtc_W = TearOff.VerProcEmissao_evtc
                End If
                Return _VerProcEmissao_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for CodResProc_evtc.
        ''' </summary>
        Public ReadOnly Property CodResProc_evtc() As AggregateParameter
            Get
                If _CodResProc_evtc_W Is Nothing Then
                    _CodResProc_evtc_W = TearOff.CodResProc_evtc
                End If
                Return _CodResProc_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DtCadastro_evtc aggregate parameter.
        ''' </summary>
        Public ReadOnly Property DtCadastro_evtc() As AggregateParameter
            Get
                If _DtCadastro_evtc_W Is Nothing Then
                    _DtCadastro_evtc_W = TearOff.DtCadastro_evtc
                End If
                Return _DtCadastro_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch for DtEntrega_evtc, the last column property of this clause.
        ''' </summary>
        Public ReadOnly Property DtEntrega_evtc() As AggregateParameter
            Get
                If _DtEntrega_evtc_W Is Nothing Then
                    _DtEntrega_evtc_W = TearOff.DtEntrega_evtc
                End If
                Return _DtEntrega_evtc_W
            End Get
        End Property

#End Region
#End Region

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' One cache field per column, each starting as Nothing. A column's field is filled by its
        ''' property's first read, and a field with no property reading it stays Nothing.
        ''' </summary>
        Private _CodEmp_evtc_W As AggregateParameter = Nothing
        Private _NumSeq_evtc_W As AggregateParameter = Nothing
        Private _NumLote_evtc_W As AggregateParameter = Nothing
        Private _ChaveAcesso_evtc_W As AggregateParameter = Nothing
        Private _CodTipo_evtc_W As AggregateParameter = Nothing
        Private _Situacao_evtc_W As AggregateParameter = Nothing
        Private _GrupoEvento_evtc_W As AggregateParameter = Nothing
        Private _TipoEnvio_evtc_W As AggregateParameter = Nothing
        Private _ReciboEntrega_evtc_W As AggregateParameter = Nothing
        Private _TipoAmbiente_evtc_W As AggregateParameter = Nothing
        Private _ProcEmissao_evtc_W As AggregateParameter = Nothing
        Private _VerProcEmissao_evtc_W As AggregateParameter = Nothing
        Private _CodResProc_evtc_W As AggregateParameter = Nothing
        Private _DtCadastro_evtc_W As AggregateParameter = Nothing
        Private _DtEntrega_evtc_W As AggregateParameter = Nothing
        Private _DtRetorno_evtc_W As AggregateParameter = Nothing
        Private _Retificacao_evtc_W As AggregateParameter = Nothing
        Private _AcaoEvento_evtc_W As AggregateParameter = Nothing
        Private _IdRegistro_evtc_W As AggregateParameter = Nothing
        Private _XMLEvento_evtc_W As AggregateParameter = Nothing
        Private _UsrAlt_evtc_W As AggregateParameter = Nothing
        Private _CodObr_evtc_W As AggregateParameter = Nothing
        Private _NumSeqEvtcRetif_evtc_W As AggregateParameter = Nothing
        Private _CodEmpEvtcRetif_evtc_W As AggregateParameter = Nothing
        Private _NumCapRH_evtc_W As AggregateParameter = Nothing
        Private _DataFolha_evtc_W As AggregateParameter = Nothing
        Private _VersaoLayout_evtc_W As AggregateParameter = Nothing
        Private _CodResposta_evtc_W As AggregateParameter = Nothing
        Private _DataInicio_evtc_W As AggregateParameter = Nothing
        Private _DataTermino_evtc_W As AggregateParameter = Nothing
        Private _AtInat_evtc_W As AggregateParameter = Nothing
        Private _ReciboManual_evtc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Owning entity set by the constructor and not reassigned in this class.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' Holds the tear-off once TearOff has built it. It stays Nothing until then.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
#End Region

    End Class
#End Region

End Class
