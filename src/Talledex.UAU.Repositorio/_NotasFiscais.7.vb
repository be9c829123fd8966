' Builds equality filters on the columns of the _NotasFiscais entity and registers them with the
' entity's query. The nested TearOffWhereParameter holds a WhereClause. Whenever one of its
' properties is read, it creates a WhereParameter that names a column, takes that column's
' parameter from Parameters and uses the Equal operand, then adds it to the entity's Query under
' QuerySource. WhereClause's own properties put a per-column cache in front of those tear-off
' reads, so reading the same column again returns the filter already registered instead of adding
' another. WhereClauseReset empties that cache and flushes the query's where parameters in the
' same call, so the next read of any column starts a new filter.
#Region "Using statements"

Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

#End Region

Partial Public MustInherit Class _NotasFiscais
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "WhereParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(false)> _
        Partial Public class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the clause whose _entity every property below goes through to reach Query and
            ''' QuerySource. The constructor accepts a clause of Nothing without complaint; that
            ''' case only fails with a NullReferenceException the first time a property is read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Reading this property has a side effect. Every read builds a new equality filter on
            ''' Empresa_nf and appends it to the entity's query, so two reads leave two Empresa_nf
            ''' entries. To get at most one filter per column, go through the caching properties of
            ''' WhereClause instead.
            ''' </summary>
            Public ReadOnly Property Empresa_nf() As WhereParameter
                Get
                    ' The string literal is the column name the filter carries, and
                    ' Parameters.Empresa_nf is the parameter paired with it; each property below
                    ' repeats this pairing with its own column, so a renamed column must change
                    ' both the literal and the Parameters member together.
                    Dim where As WhereParameter = New WhereParameter("Empresa_nf", Parameters.Empresa_nf, WhereParameter.Operand.Equal)
                    ' Registration happens at creation, against the entity's QuerySource as it
                    ' stands at the moment of the read, before the caller has set anything on the
                    ' object. The object returned is the one just passed to AddWhereParemeter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-register-return sequence for Serie_nf. Nothing here checks whether a
            ''' Serie_nf filter is already in the query, so each read adds one more.
            ''' </summary>
            Public ReadOnly Property Serie_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Serie_nf", Parameters.Serie_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Tipo_nf follows the same pattern: one new Equal filter per read, added to the query
            ''' before it is handed back.
            ''' </summary>
            Public ReadOnly Property Tipo_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tipo_nf", Parameters.Tipo_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A new Status_nf filter on every read; the caller receives it only after it has been
            ''' added to the query.
            ''' </summary>
            Public ReadOnly Property Status_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Status_nf", Parameters.Status_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' IESubst_nf is built and registered the same way. Reading the property just to
            ''' inspect it still adds a filter.
            ''' </summary>
            Public ReadOnly Property IESubst_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IESubst_nf", Parameters.IESubst_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataEmis_nf is compared with the Equal operand like every other column here; this
            ''' code applies no range or date-specific handling.
            ''' </summary>
            Public ReadOnly Property DataEmis_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataEmis_nf", Parameters.DataEmis_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataSaiEnt_nf, like DataEmis_nf, gets a plain equality filter. Each read appends
            ''' another one to the query.
            ''' </summary>
            Public ReadOnly Property DataSaiEnt_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataSaiEnt_nf", Parameters.DataSaiEnt_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a CodPes_nf equality filter on every read, tied to the entity
            ''' reached through the stored clause.
            ''' </summary>
            Public ReadOnly Property CodPes_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPes_nf", Parameters.CodPes_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PracaPgto_nf: a new Equal filter, added to the entity's query under its current
            ''' QuerySource.
            ''' </summary>
            Public ReadOnly Property PracaPgto_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PracaPgto_nf", Parameters.PracaPgto_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the object that WhereClause.UfPgto_nf caches on first use. Reading this
            ''' property directly skips that cache and adds a second UfPgto_nf filter.
            ''' </summary>
            Public ReadOnly Property UfPgto_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UfPgto_nf", Parameters.UfPgto_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorTotNota_nf also gets Operand.Equal, so matching is on the exact value as built
            ''' here, not on a range.
            ''' </summary>
            Public ReadOnly Property ValorTotNota_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorTotNota_nf", Parameters.ValorTotNota_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for the Especie_nf filter cached by WhereClause.Especie_nf. Each direct read
            ''' registers another one.
            ''' </summary>
            Public ReadOnly Property Especie_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Especie_nf", Parameters.Especie_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Usuario_nf filter, created and added to the query whenever this getter runs.
            ''' </summary>
            Public ReadOnly Property Usuario_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Usuario_nf", Parameters.Usuario_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Obs_nf is filtered by equality like the other columns; this code offers no
            ''' partial-match operand.
            ''' </summary>
            Public ReadOnly Property Obs_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Obs_nf", Parameters.Obs_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CondPgto_nf: one new filter per read, already registered by the time it is returned.
            ''' </summary>
            Public ReadOnly Property CondPgto_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CondPgto_nf", Parameters.CondPgto_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the CodFisc_nf filter that WhereClause.CodFisc_nf keeps after its first read.
            ''' </summary>
            Public ReadOnly Property CodFisc_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodFisc_nf", Parameters.CodFisc_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodServAux_nf filter. The registration at creation is what later lets WhereClause
            ''' hand out its cached copy without touching the query again.
            ''' </summary>
            Public ReadOnly Property CodServAux_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodServAux_nf", Parameters.CodServAux_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_nf gets the same equality filter and immediate registration as the other
            ''' date columns above.
            ''' </summary>
            Public ReadOnly Property DataCad_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_nf", Parameters.DataCad_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EmpresaEscr_nf is a separate column from Empresa_nf, with its own literal and its
            ''' own Parameters member.
            ''' </summary>
            Public ReadOnly Property EmpresaEscr_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpresaEscr_nf", Parameters.EmpresaEscr_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked example of the duplicate rule: reading TearOff.Num_nf twice runs the
            ''' constructor and AddWhereParemeter twice, leaving two Num_nf filters in the query.
            ''' Reading WhereClause.Num_nf twice leaves one, because the second read finds _Num_nf_W
            ''' already set.
            ''' </summary>
            Public ReadOnly Property Num_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Num_nf", Parameters.Num_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumCid_nf filter, created and registered on each read.
            ''' </summary>
            Public ReadOnly Property NumCid_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCid_nf", Parameters.NumCid_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumNfAux_nf gets the same build-and-register sequence. The object returned is the
            ''' one the query was just given.
            ''' </summary>
            Public ReadOnly Property NumNfAux_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumNfAux_nf", Parameters.NumNfAux_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NfEletronica_nf: a fresh equality filter per read, with no check for an existing
            ''' one.
            ''' </summary>
            Public ReadOnly Property NfEletronica_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NfEletronica_nf", Parameters.NfEletronica_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' IndPag_nf filter, added to the entity's query under QuerySource before it is
            ''' returned.
            ''' </summary>
            Public ReadOnly Property IndPag_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndPag_nf", Parameters.IndPag_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CNAE_nf is handled exactly like its neighbours: literal column name, matching
            ''' Parameters member, Equal operand.
            ''' </summary>
            Public ReadOnly Property CNAE_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CNAE_nf", Parameters.CNAE_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' RetiradaDif_nf filter, built and registered whenever this property is read.
            ''' </summary>
            Public ReadOnly Property RetiradaDif_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("RetiradaDif_nf", Parameters.RetiradaDif_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EntregaDif_nf gets its own equality filter, registered immediately on each read.
            ''' </summary>
            Public ReadOnly Property EntregaDif_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EntregaDif_nf", Parameters.EntregaDif_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EspecieAux_nf is distinct from Especie_nf, with a separate literal and Parameters
            ''' member, so filtering one does not filter the other.
            ''' </summary>
            Public ReadOnly Property EspecieAux_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EspecieAux_nf", Parameters.EspecieAux_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' SerieAux_nf filter. Like Serie_nf, each read appends a new entry to the query.
            ''' </summary>
            Public ReadOnly Property SerieAux_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("SerieAux_nf", Parameters.SerieAux_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' SituacaoAux_nf: a new Equal filter per read, registered before return.
            ''' </summary>
            Public ReadOnly Property SituacaoAux_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("SituacaoAux_nf", Parameters.SituacaoAux_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumFinalAux_nf filter, created and added on every read.
            ''' </summary>
            Public ReadOnly Property NumFinalAux_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumFinalAux_nf", Parameters.NumFinalAux_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumPagLivroAux_nf gets the same pattern; the cached copy lives in
            ''' WhereClause.NumPagLivroAux_nf.
            ''' </summary>
            Public ReadOnly Property NumPagLivroAux_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumPagLivroAux_nf", Parameters.NumPagLivroAux_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column literal and the Parameters member are both spelled ObejtoIsentoAux_nf.
            ''' Any rename has to change both together and also the matching WhereClause property
            ''' and field.
            ''' </summary>
            Public ReadOnly Property ObejtoIsentoAux_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObejtoIsentoAux_nf", Parameters.ObejtoIsentoAux_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumMnf_nf filter, built and registered on each read like the rest.
            ''' </summary>
            Public ReadOnly Property NumMnf_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumMnf_nf", Parameters.NumMnf_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The only state of the tear-off. It is set once in the constructor and used by every
            ''' property to reach the entity, its Query and its QuerySource.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Lazily caches the UfPgto_nf filter. On the first read the field is Nothing, so
        ''' TearOff.UfPgto_nf builds the filter and registers it; later reads return that same
        ''' object without registering again, until WhereClauseReset clears the field.
        ''' </summary>
        Public ReadOnly Property UfPgto_nf() As WhereParameter 
            Get
                ' This Nothing test is the only thing that keeps repeated reads from adding
                ' duplicate UfPgto_nf filters to the query.
                If _UfPgto_nf_W Is Nothing Then
                    ' The tear-off read has already added the filter to the query by the time it
                    ' is stored in the field.
                    _UfPgto_nf_W = TearOff.UfPgto_nf
                End If
                Return _UfPgto_nf_W
            End Get
        End Property

        ''' <summary>
        ''' ValorTotNota_nf cache. Values set on the returned object are set on the same instance
        ''' every later read returns.
        ''' </summary>
        Public ReadOnly Property ValorTotNota_nf() As WhereParameter 
            Get
                ' Nothing means either never read or cleared by WhereClauseReset; both cases lead
                ' to a fresh, registered filter.
                If _ValorTotNota_nf_W Is Nothing Then
                    _ValorTotNota_nf_W = TearOff.ValorTotNota_nf
                End If
                Return _ValorTotNota_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Especie_nf cache. Only the first read after construction or after a reset calls the
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property Especie_nf() As WhereParameter 
            Get
                If _Especie_nf_W Is Nothing Then
                    _Especie_nf_W = TearOff.Especie_nf
                End If
                Return _Especie_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Usuario_nf cache: one registration, then the same object on every read.
        ''' </summary>
        Public ReadOnly Property Usuario_nf() As WhereParameter 
            Get
                If _Usuario_nf_W Is Nothing Then
                    _Usuario_nf_W = TearOff.Usuario_nf
                End If
                Return _Usuario_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Obs_nf cache, built on demand through TearOff.Obs_nf.
        ''' </summary>
        Public ReadOnly Property Obs_nf() As WhereParameter 
            Get
                If _Obs_nf_W Is Nothing Then
                    _Obs_nf_W = TearOff.Obs_nf
                End If
                Return _Obs_nf_W
            End Get
        End Property

        ''' <summary>
        ''' CondPgto_nf cache. Not reading it leaves the query without a CondPgto_nf filter, because
        ''' the tear-off is only called from here.
        ''' </summary>
        Public ReadOnly Property CondPgto_nf() As WhereParameter 
            Get
                If _CondPgto_nf_W Is Nothing Then
                    _CondPgto_nf_W = TearOff.CondPgto_nf
                End If
                Return _CondPgto_nf_W
            End Get
        End Property

        ''' <summary>
        ''' CodFisc_nf cache, filled from the tear-off on the first read.
        ''' </summary>
        Public ReadOnly Property CodFisc_nf() As WhereParameter 
            Get
                If _CodFisc_nf_W Is Nothing Then
                    _CodFisc_nf_W = TearOff.CodFisc_nf
                End If
                Return _CodFisc_nf_W
            End Get
        End Property

        ''' <summary>
        ''' CodServAux_nf cache, same lazy rule as the properties above.
        ''' </summary>
        Public ReadOnly Property CodServAux_nf() As WhereParameter 
            Get
                If _CodServAux_nf_W Is Nothing Then
                    _CodServAux_nf_W = TearOff.CodServAux_nf
                End If
                Return _CodServAux_nf_W
            End Get
        End Property

        ''' <summary>
        ''' DataCad_nf cache. After WhereClauseReset the next read gets a different object than the
        ''' one handed out before the reset.
        ''' </summary>
        Public ReadOnly Property DataCad_nf() As WhereParameter 
            Get
                If _DataCad_nf_W Is Nothing Then
                    _DataCad_nf_W = TearOff.DataCad_nf
                End If
                Return _DataCad_nf_W
            End Get
        End Property

        ''' <summary>
        ''' EmpresaEscr_nf cache.
        ''' </summary>
        Public ReadOnly Property EmpresaEscr_nf() As WhereParameter 
            Get
                If _EmpresaEscr_nf_W Is Nothing Then
                    _EmpresaEscr_nf_W = TearOff.EmpresaEscr_nf
                End If
                Return _EmpresaEscr_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Num_nf cache. First read: _Num_nf_W is Nothing, TearOff.Num_nf runs, one filter is
        ''' registered. Second read: the field is set, so the same object comes back and the query
        ''' still holds one Num_nf entry.
        ''' </summary>
        Public ReadOnly Property Num_nf() As WhereParameter 
            Get
                If _Num_nf_W Is Nothing Then
                    _Num_nf_W = TearOff.Num_nf
                End If
                Return _Num_nf_W
            End Get
        End Property

        ''' <summary>
        ''' NumCid_nf cache, registered once per reset cycle.
        ''' </summary>
        Public ReadOnly Property NumCid_nf() As WhereParameter 
            Get
                If _NumCid_nf_W Is Nothing Then
                    _NumCid_nf_W = TearOff.NumCid_nf
                End If
                Return _NumCid_nf_W
            End Get
        End Property

        ''' <summary>
        ''' NumNfAux_nf cache.
        ''' </summary>
        Public ReadOnly Property NumNfAux_nf() As WhereParameter 
            Get
                If _NumNfAux_nf_W Is Nothing Then
                    _NumNfAux_nf_W = TearOff.NumNfAux_nf
                End If
                Return _NumNfAux_nf_W
            End Get
        End Property

        ''' <summary>
        ''' NfEletronica_nf cache, created by the tear-off only when this property is first read.
        ''' </summary>
        Public ReadOnly Property NfEletronica_nf() As WhereParameter 
            Get
                If _NfEletronica_nf_W Is Nothing Then
                    _NfEletronica_nf_W = TearOff.NfEletronica_nf
                End If
                Return _NfEletronica_nf_W
            End Get
        End Property

        ''' <summary>
        ''' IndPag_nf cache.
        ''' </summary>
        Public ReadOnly Property IndPag_nf() As WhereParameter 
            Get
                If _IndPag_nf_W Is Nothing Then
                    _IndPag_nf_W = TearOff.IndPag_nf
                End If
                Return _IndPag_nf_W
            End Get
        End Property

        ''' <summary>
        ''' CNAE_nf cache; the returned filter stays the same object until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property CNAE_nf() As WhereParameter 
            Get
                If _CNAE_nf_W Is Nothing Then
                    _CNAE_nf_W = TearOff.CNAE_nf
                End If
                Return _CNAE_nf_W
            End Get
        End Property

        ''' <summary>
        ''' RetiradaDif_nf cache.
        ''' </summary>
        Public ReadOnly Property RetiradaDif_nf() As WhereParameter 
            Get
                If _RetiradaDif_nf_W Is Nothing Then
                    _RetiradaDif_nf_W = TearOff.RetiradaDif_nf
                End If
                Return _RetiradaDif_nf_W
            End Get
        End Property

        ''' <summary>
        ''' EntregaDif_nf cache.
        ''' </summary>
        Public ReadOnly Property EntregaDif_nf() As WhereParameter 
            Get
                If _EntregaDif_nf_W Is Nothing Then
                    _EntregaDif_nf_W = TearOff.EntregaDif_nf
                End If
                Return _EntregaDif_nf_W
            End Get
        End Property

        ''' <summary>
        ''' EspecieAux_nf cache, independent of the Especie_nf cache above.
        ''' </summary>
        Public ReadOnly Property EspecieAux_nf() As WhereParameter 
            Get
                If _EspecieAux_nf_W Is Nothing Then
                    _EspecieAux_nf_W = TearOff.EspecieAux_nf
                End If
                Return _EspecieAux_nf_W
            End Get
        End Property

        ''' <summary>
        ''' SerieAux_nf cache.
        ''' </summary>
        Public ReadOnly Property SerieAux_nf() As WhereParameter 
            Get
                If _SerieAux_nf_W Is Nothing Then
                    _SerieAux_nf_W = TearOff.SerieAux_nf
                End If
                Return _SerieAux_nf_W
            End Get
        End Property

        ''' <summary>
        ''' SituacaoAux_nf cache.
        ''' </summary>
        Public ReadOnly Property SituacaoAux_nf() As WhereParameter 
            Get
                If _SituacaoAux_nf_W Is Nothing Then
                    _SituacaoAux_nf_W = TearOff.SituacaoAux_nf
                End If
                Return _SituacaoAux_nf_W
            End Get
        End Property

        ''' <summary>
        ''' NumFinalAux_nf cache.
        ''' </summary>
        Public ReadOnly Property NumFinalAux_nf() As WhereParameter 
            Get
                If _NumFinalAux_nf_W Is Nothing Then
                    _NumFinalAux_nf_W = TearOff.NumFinalAux_nf
                End If
                Return _NumFinalAux_nf_W
            End Get
        End Property

        ''' <summary>
        ''' NumPagLivroAux_nf cache.
        ''' </summary>
        Public ReadOnly Property NumPagLivroAux_nf() As WhereParameter 
            Get
                If _NumPagLivroAux_nf_W Is Nothing Then
                    _NumPagLivroAux_nf_W = TearOff.NumPagLivroAux_nf
                End If
                Return _NumPagLivroAux_nf_W
            End Get
        End Property

        ''' <summary>
        ''' ObejtoIsentoAux_nf cache; its field name repeats the spelling used by the tear-off.
        ''' </summary>
        Public ReadOnly Property ObejtoIsentoAux_nf() As WhereParameter 
            Get
                If _ObejtoIsentoAux_nf_W Is Nothing Then
                    _ObejtoIsentoAux_nf_W = TearOff.ObejtoIsentoAux_nf
                End If
                Return _ObejtoIsentoAux_nf_W
            End Get
        End Property

        ''' <summary>
        ''' NumMnf_nf cache.
        ''' </summary>
        Public ReadOnly Property NumMnf_nf() As WhereParameter 
            Get
                If _NumMnf_nf_W Is Nothing Then
                    _NumMnf_nf_W = TearOff.NumMnf_nf
                End If
                Return _NumMnf_nf_W
            End Get
        End Property

        ''' <summary>
        ''' NaturezaOperacaoAux_nf cache. It follows the same lazy, register-once rule through
        ''' TearOff.NaturezaOperacaoAux_nf.
        ''' </summary>
        Public ReadOnly Property NaturezaOperacaoAux_nf() As WhereParameter 
            Get
                If _NaturezaOperacaoAux_nf_W Is Nothing Then
                    _NaturezaOperacaoAux_nf_W = TearOff.NaturezaOperacaoAux_nf
                End If
                Return _NaturezaOperacaoAux_nf_W
            End Get
        End Property

        ''' <summary>
        ''' NumRPS_nf cache. It is separate from NumRPSPrefeitura_nf further down, with its own
        ''' field and tear-off member.
        ''' </summary>
        Public ReadOnly Property NumRPS_nf() As WhereParameter 
            Get
                If _NumRPS_nf_W Is Nothing Then
                    _NumRPS_nf_W = TearOff.NumRPS_nf
                End If
                Return _NumRPS_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Estrangeiro_nf cache.
        ''' </summary>
        Public ReadOnly Property Estrangeiro_nf() As WhereParameter 
            Get
                If _Estrangeiro_nf_W Is Nothing Then
                    _Estrangeiro_nf_W = TearOff.Estrangeiro_nf
                End If
                Return _Estrangeiro_nf_W
            End Get
        End Property

        ''' <summary>
        ''' SPEDPisCofins_nf cache.
        ''' </summary>
        Public ReadOnly Property SPEDPisCofins_nf() As WhereParameter 
            Get
                If _SPEDPisCofins_nf_W Is Nothing Then
                    _SPEDPisCofins_nf_W = TearOff.SPEDPisCofins_nf
                End If
                Return _SPEDPisCofins_nf_W
            End Get
        End Property

        ''' <summary>
        ''' NumNfle_nf cache.
        ''' </summary>
        Public ReadOnly Property NumNfle_nf() As WhereParameter 
            Get
                If _NumNfle_nf_W Is Nothing Then
                    _NumNfle_nf_W = TearOff.NumNfle_nf
                End If
                Return _NumNfle_nf_W
            End Get
        End Property

        ''' <summary>
        ''' IncidenciaTributaria_nf cache.
        ''' </summary>
        Public ReadOnly Property IncidenciaTributaria_nf() As WhereParameter 
            Get
                If _IncidenciaTributaria_nf_W Is Nothing Then
                    _IncidenciaTributaria_nf_W = TearOff.IncidenciaTributaria_nf
                End If
                Return _IncidenciaTributaria_nf_W
            End Get
        End Property

        ''' <summary>
        ''' NumRPSPrefeitura_nf cache, independent of the NumRPS_nf cache.
        ''' </summary>
        Public ReadOnly Property NumRPSPrefeitura_nf() As WhereParameter 
            Get
                If _NumRPSPrefeitura_nf_W Is Nothing Then
                    _NumRPSPrefeitura_nf_W = TearOff.NumRPSPrefeitura_nf
                End If
                Return _NumRPSPrefeitura_nf_W
            End Get
        End Property

        ''' <summary>
        ''' NumCsf_nf cache.
        ''' </summary>
        Public ReadOnly Property NumCsf_nf() As WhereParameter 
            Get
                If _NumCsf_nf_W Is Nothing Then
                    _NumCsf_nf_W = TearOff.NumCsf_nf
                End If
                Return _NumCsf_nf_W
            End Get
        End Property

        ''' <summary>
        ''' EnviarSPEDReinf_nf cache.
        ''' </summary>
        Public ReadOnly Property EnviarSPEDReinf_nf() As WhereParameter 
            Get
                If _EnviarSPEDReinf_nf_W Is Nothing Then
                    _EnviarSPEDReinf_nf_W = TearOff.EnviarSPEDReinf_nf
                End If
                Return _EnviarSPEDReinf_nf_W
            End Get
        End Property

        ''' <summary>
        ''' CodigoTtsr_nf cache.
        ''' </summary>
        Public ReadOnly Property CodigoTtsr_nf() As WhereParameter 
            Get
                If _CodigoTtsr_nf_W Is Nothing Then
                    _CodigoTtsr_nf_W = TearOff.CodigoTtsr_nf
                End If
                Return _CodigoTtsr_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Obra_nf cache.
        ''' </summary>
        Public ReadOnly Property Obra_nf() As WhereParameter 
            Get
                If _Obra_nf_W Is Nothing Then
                    _Obra_nf_W = TearOff.Obra_nf
                End If
                Return _Obra_nf_W
            End Get
        End Property

        ''' <summary>
        ''' MeioPagamento_nf cache. It is separate from DescrMeioPagamento_nf, so filtering one
        ''' leaves the other untouched.
        ''' </summary>
        Public ReadOnly Property MeioPagamento_nf() As WhereParameter 
            Get
                If _MeioPagamento_nf_W Is Nothing Then
                    _MeioPagamento_nf_W = TearOff.MeioPagamento_nf
                End If
                Return _MeioPagamento_nf_W
            End Get
        End Property

        ''' <summary>
        ''' TipoContribuinteICMS_nf cache.
        ''' </summary>
        Public ReadOnly Property TipoContribuinteICMS_nf() As WhereParameter 
            Get
                If _TipoContribuinteICMS_nf_W Is Nothing Then
                    _TipoContribuinteICMS_nf_W = TearOff.TipoContribuinteICMS_nf
                End If
                Return _TipoContribuinteICMS_nf_W
            End Get
        End Property

        ''' <summary>
        ''' ConsumidorFinal_nf cache.
        ''' </summary>
        Public ReadOnly Property ConsumidorFinal_nf() As WhereParameter 
            Get
                If _ConsumidorFinal_nf_W Is Nothing Then
                    _ConsumidorFinal_nf_W = TearOff.ConsumidorFinal_nf
                End If
                Return _ConsumidorFinal_nf_W
            End Get
        End Property

        ''' <summary>
        ''' DescrMeioPagamento_nf cache.
        ''' </summary>
        Public ReadOnly Property DescrMeioPagamento_nf() As WhereParameter 
            Get
                If _DescrMeioPagamento_nf_W Is Nothing Then
                    _DescrMeioPagamento_nf_W = TearOff.DescrMeioPagamento_nf
                End If
                Return _DescrMeioPagamento_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Origem_nf cache.
        ''' </summary>
        Public ReadOnly Property Origem_nf() As WhereParameter 
            Get
                If _Origem_nf_W Is Nothing Then
                    _Origem_nf_W = TearOff.Origem_nf
                End If
                Return _Origem_nf_W
            End Get
        End Property

        ''' <summary>
        ''' CodigoNbs_nf cache.
        ''' </summary>
        Public ReadOnly Property CodigoNbs_nf() As WhereParameter 
            Get
                If _CodigoNbs_nf_W Is Nothing Then
                    _CodigoNbs_nf_W = TearOff.CodigoNbs_nf
                End If
                Return _CodigoNbs_nf_W
            End Get
        End Property

        ''' <summary>
        ''' CodigoTctn_nf cache.
        ''' </summary>
        Public ReadOnly Property CodigoTctn_nf() As WhereParameter 
            Get
                If _CodigoTctn_nf_W Is Nothing Then
                    _CodigoTctn_nf_W = TearOff.CodigoTctn_nf
                End If
                Return _CodigoTctn_nf_W
            End Get
        End Property

        ''' <summary>
        ''' CodPesIntermediario_nf cache. It is distinct from the CodPes_nf column handled by the
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property CodPesIntermediario_nf() As WhereParameter 
            Get
                If _CodPesIntermediario_nf_W Is Nothing Then
                    _CodPesIntermediario_nf_W = TearOff.CodPesIntermediario_nf
                End If
                Return _CodPesIntermediario_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Starts a new set of filters. Clearing the cache fields and flushing the query's where
        ''' parameters are done together. If the fields stayed set, later reads would return the old
        ''' objects and never call AddWhereParemeter again. If the query were not flushed, it would
        ''' still hold the filters added before the reset alongside any new ones.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every cached field must be listed here. A field left out would keep returning its
            ' pre-reset object, which would not be registered again with the query.
            _Empresa_nf_W = Nothing
            _Serie_nf_W = Nothing
            _Tipo_nf_W = Nothing
            _Status_nf_W = Nothing
            _IESubst_nf_W = Nothing
            _DataEmis_nf_W = Nothing
            _DataSaiEnt_nf_W = Nothing
            _CodPes_nf_W = Nothing
            _PracaPgto_nf_W = Nothing
            _UfPgto_nf_W = Nothing
            _ValorTotNota_nf_W = Nothing
            _Especie_nf_W = Nothing
            _Usuario_nf_W = Nothing
            _Obs_nf_W = Nothing
            _CondPgto_nf_W = Nothing
            _CodFisc_nf_W = Nothing
            _CodServAux_nf_W = Nothing
            _DataCad_nf_W = Nothing
            _EmpresaEscr_nf_W = Nothing
            _Num_nf_W = Nothing
            _NumCid_nf_W = Nothing
            _NumNfAux_nf_W = Nothing
            _NfEletronica_nf_W = Nothing
            _IndPag_nf_W = Nothing
            _CNAE_nf_W = Nothing
            _RetiradaDif_nf_W = Nothing
            _EntregaDif_nf_W = Nothing
            _EspecieAux_nf_W = Nothing
            _SerieAux_nf_W = Nothing
            _SituacaoAux_nf_W = Nothing
            _NumFinalAux_nf_W = Nothing
            _NumPagLivroAux_nf_W = Nothing
            _ObejtoIsentoAux_nf_W = Nothing
            _NumMnf_nf_W = Nothing
            _NaturezaOperacaoAux_nf_W = Nothing
            _NumRPS_nf_W = Nothing
            _Estrangeiro_nf_W = Nothing
            _SPEDPisCofins_nf_W = Nothing
            _NumNfle_nf_W = Nothing
            _IncidenciaTributaria_nf_W = Nothing
            _NumRPSPrefeitura_nf_W = Nothing
            _NumCsf_nf_W = Nothing
            _EnviarSPEDReinf_nf_W = Nothing
            _CodigoTtsr_nf_W = Nothing
            _Obra_nf_W = Nothing
            _MeioPagamento_nf_W = Nothing
            _TipoContribuinteICMS_nf_W = Nothing
            _ConsumidorFinal_nf_W = Nothing
            _DescrMeioPagamento_nf_W = Nothing
            _Origem_nf_W = Nothing
            _CodigoNbs_nf_W = Nothing
            _CodigoTctn_nf_W = Nothing
            _CodPesIntermediario_nf_W = Nothing
            ' Runs on the same Query that every tear-off property adds to, so it covers filters
            ' from both cached and direct tear-off reads.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

#End Region	

End Class
