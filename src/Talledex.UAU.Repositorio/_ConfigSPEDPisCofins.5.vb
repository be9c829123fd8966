' Keeps per-column state for an entity class built on SqlClientEntity and builds the query filters
' for its columns. MyFields holds one Field object per column through plain pass-through
' properties. WhereClause wraps a BusinessEntity. The first read of one of its column properties
' calls the matching TearOffWhereParameter property, which creates an equality WhereParameter,
' adds it to the entity's Query under its QuerySource and hands it back to be cached. The caller
' then sets value or operand on that returned object, which is the one the query holds.
' WhereClauseReset empties the caches and flushes the Query, so the entity needs a Query before
' any filter read or reset.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ConfigSPEDPisCofins
    Inherits SqlClientEntity

#Region "Parameters"
    Partial Private Class MyFields
#If False Then
        ''' <summary>
        ''' Each Field here is the holder for one column of the tax-settings table. The
        ''' properties below store whatever Field they are given, Nothing included, and do no
        ''' checks.
        ''' </summary>
        Private _PorcParceria_cspc As Field
        Private _GerarReceitaFutura_cspc As Field
        Private _ApuracaoReceitaBruta_cspc As Field
        Private _CodigoReceita_cspc As Field
        Private _AtivoInat_cspc As Field
        Private _DataCad_cspc As Field
        Private _UsrCad_cspc As Field
        Private _Anexos_cspc As Field
        Private _PeriodoApuracao_cspc As Field
        Private _PercentualCisao_cspc As Field
        Private _DataSituacaoEspecial_cspc As Field
        Private _EstimativaLucroRealAnual_cspc As Field
        Private _PorcAliqIRPJ_cspc As Field
        Private _PorcAliqCSLL_cspc As Field
        Private _ValLimiteAdicIRPJ_cspc As Field
        Private _PorcAliqAdicIRPJ_cspc As Field
        Private _CodigoCmf_cspc As Field
        Private _Padrao_cspc As Field
        Private _CapIRRFRetido_cspc As Field
        Private _CapIRPJTotal_cspc As Field
        Private _CapIRPJCredito_cspc As Field
        Private _CapCSLLRetida_cspc As Field
        Private _CapCSLLTotal_cspc As Field
        Private _CapCSLLCredito_cspc As Field
#End If

        ''' <summary>
        ''' Getter and setter pass the stored Field through unchanged, so callers share the same
        ''' Field object rather than a copy. Every property in this class follows this pattern.
        ''' </summary>
        Public Property PorcParceria_cspc() As Field
            Get
                Return _PorcParceria_cspc
            End Get
            Set(ByVal value As Field)
                _PorcParceria_cspc = value
            End Set
        End Property

        ''' <summary>
        ''' The name GerarReceitaFutura_cspc recurs as a WhereClause filter property and as a _W
        ''' cache slot there. These members are linked only by matching names, so a rename must
        ''' touch all of them.
        ''' </summary>
        Public Property GerarReceitaFutura_cspc() As Field
            Get
                Return _GerarReceitaFutura_cspc
            End Get
            Set(ByVal value As Field)
                _GerarReceitaFutura_cspc = value
            End Set
        End Property

        Public Property ApuracaoReceitaBruta_cspc() As Field
            Get
                Return _ApuracaoReceitaBruta_cspc
            End Get
            Set(ByVal value As Field)
                _ApuracaoReceitaBruta_cspc = value
            End Set
        End Property

        Public Property CodigoReceita_cspc() As Field
            Get
                Return _CodigoReceita_cspc
            End Get
            Set(ByVal value As Field)
                _CodigoReceita_cspc = value
            End Set
        End Property

        Public Property AtivoInat_cspc() As Field
            Get
                Return _AtivoInat_cspc
            End Get
            Set(ByVal value As Field)
                _AtivoInat_cspc = value
            End Set
        End Property

        Public Property DataCad_cspc() As Field
            Get
                Return _DataCad_cspc
            End Get
            Set(ByVal value As Field)
                _DataCad_cspc = value
            End Set
        End Property

        Public Property UsrCad_cspc() As Field
            Get
                Return _UsrCad_cspc
            End Get
            Set(ByVal value As Field)
                _UsrCad_cspc = value
            End Set
        End Property

        Public Property Anexos_cspc() As Field
            Get
                Return _Anexos_cspc
            End Get
            Set(ByVal value As Field)
                _Anexos_cspc = value
            End Set
        End Property

        Public Property PeriodoApuracao_cspc() As Field
            Get
                Return _PeriodoApuracao_cspc
            End Get
            Set(ByVal value As Field)
                _PeriodoApuracao_cspc = value
            End Set
        End Property

        Public Property PercentualCisao_cspc() As Field
            Get
                Return _PercentualCisao_cspc
            End Get
            Set(ByVal value As Field)
                _PercentualCisao_cspc = value
            End Set
        End Property

        Public Property DataSituacaoEspecial_cspc() As Field
            Get
                Return _DataSituacaoEspecial_cspc
            End Get
            Set(ByVal value As Field)
                _DataSituacaoEspecial_cspc = value
            End Set
        End Property

        Public Property EstimativaLucroRealAnual_cspc() As Field
            Get
                Return _EstimativaLucroRealAnual_cspc
            End Get
            Set(ByVal value As Field)
                _EstimativaLucroRealAnual_cspc = value
            End Set
        End Property

        ''' <summary>
        ''' PorcAliqIRPJ_cspc, PorcAliqCSLL_cspc, ValLimiteAdicIRPJ_cspc and PorcAliqAdicIRPJ_cspc
        ''' are separate holders. Nothing in this class relates their values to one another or
        ''' derives one from another.
        ''' </summary>
        Public Property PorcAliqIRPJ_cspc() As Field
            Get
                Return _PorcAliqIRPJ_cspc
            End Get
            Set(ByVal value As Field)
                _PorcAliqIRPJ_cspc = value
            End Set
        End Property

        Public Property PorcAliqCSLL_cspc() As Field
            Get
                Return _PorcAliqCSLL_cspc
            End Get
            Set(ByVal value As Field)
                _PorcAliqCSLL_cspc = value
            End Set
        End Property

        Public Property ValLimiteAdicIRPJ_cspc() As Field
            Get
                Return _ValLimiteAdicIRPJ_cspc
            End Get
            Set(ByVal value As Field)
                _ValLimiteAdicIRPJ_cspc = value
            End Set
        End Property

        Public Property PorcAliqAdicIRPJ_cspc() As Field
            Get
                Return _PorcAliqAdicIRPJ_cspc
            End Get
            Set(ByVal value As Field)
                _PorcAliqAdicIRPJ_cspc = value
            End Set
        End Property

        Public Property CodigoCmf_cspc() As Field
            Get
                Return _CodigoCmf_cspc
            End Get
            Set(ByVal value As Field)
                _CodigoCmf_cspc = value
            End Set
        End Property

        Public Property Padrao_cspc() As Field
            Get
                Return _Padrao_cspc
            End Get
            Set(ByVal value As Field)
                _Padrao_cspc = value
            End Set
        End Property

        ''' <summary>
        ''' The Cap properties from here down each store their own Field. No total or credit is
        ''' computed from them in this class.
        ''' </summary>
        Public Property CapIRRFRetido_cspc() As Field
            Get
                Return _CapIRRFRetido_cspc
            End Get
            Set(ByVal value As Field)
                _CapIRRFRetido_cspc = value
            End Set
        End Property

        Public Property CapIRPJTotal_cspc() As Field
            Get
                Return _CapIRPJTotal_cspc
            End Get
            Set(ByVal value As Field)
                _CapIRPJTotal_cspc = value
            End Set
        End Property

        Public Property CapIRPJCredito_cspc() As Field
            Get
                Return _CapIRPJCredito_cspc
            End Get
            Set(ByVal value As Field)
                _CapIRPJCredito_cspc = value
            End Set
        End Property

        Public Property CapCSLLRetida_cspc() As Field
            Get
                Return _CapCSLLRetida_cspc
            End Get
            Set(ByVal value As Field)
                _CapCSLLRetida_cspc = value
            End Set
        End Property

        Public Property CapCSLLTotal_cspc() As Field
            Get
                Return _CapCSLLTotal_cspc
            End Get
            Set(ByVal value As Field)
                _CapCSLLTotal_cspc = value
            End Set
        End Property

        Public Property CapCSLLCredito_cspc() As Field
            Get
                Return _CapCSLLCredito_cspc
            End Get
            Set(ByVal value As Field)
                _CapCSLLCredito_cspc = value
            End Set
        End Property
    End Class
#End Region


#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' The entity's Query and QuerySource are read whenever a filter is first created, not
        ''' here. The entity must therefore have a Query by then. Otherwise the first filter
        ''' read throws NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The reference is stored as given. If entity is Nothing, construction still succeeds,
            ' and the first filter read or WhereClauseReset then throws NullReferenceException
            ' when it reaches _entity.Query.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created on first use and kept for the clause's lifetime.
        ''' WhereClauseReset leaves it in place, because it builds new parameters on each read
        ''' anyway.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The first read of any column property passes through this Nothing test, whether
                ' it comes from a cached property or from a direct TearOff access.
                If _tearOff Is Nothing Then
                    ' The tear-off is given this clause rather than the entity. It reaches the
                    ' entity through the clause's Private _entity field, which Visual Basic lets a
                    ' nested class read.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' Every read after the first returns this same instance. TearOff is therefore a
                ' fixed gateway, and the caching lives only in the WhereClause properties, not in
                ' the tear-off's own members.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read gets a parameter from the tear-off, which registers it with the
        ''' entity's query. The parameter is then cached. Later reads return the cached object,
        ''' so reading this property several times adds only one filter to the query. Every
        ''' per-column property below follows this pattern.
        ''' </summary>
        Public ReadOnly Property Num_cspc() As WhereParameter
            Get
                ' Trace: reading Num_cspc twice leaves one Num_cspc filter in the query, because
                ' the second read finds _Num_cspc_W already set. Reading TearOff.Num_cspc twice
                ' leaves two filters, one per read.
                If _Num_cspc_W Is Nothing Then
                    ' This goes through TearOff rather than building the parameter here. That
                    ' keeps parameter creation and registration in one place for all columns.
                    _Num_cspc_W = TearOff.Num_cspc
                End If
                ' The stored object is the registered one, so a value set through any later read
                ' updates that same filter. There is no setter to swap in another parameter, so
                ' only WhereClauseReset can replace it.
                Return _Num_cspc_W
            End Get
        End Property

        Public ReadOnly Property Descricao_cspc() As WhereParameter
            Get
                If _Descricao_cspc_W Is Nothing Then
                    ' If registration throws inside the tear-off, for example because the entity
                    ' has no Query, this assignment never runs and the slot stays Nothing. The
                    ' next read then tries again with a new WhereParameter.
                    _Descricao_cspc_W = TearOff.Descricao_cspc
                End If
                Return _Descricao_cspc_W
            End Get
        End Property

        Public ReadOnly Property EmpresaEscr_cspc() As WhereParameter
            Get
                If _EmpresaEscr_cspc_W Is Nothing Then
                    ' Only one condition per column comes through this property. For two
                    ' conditions on EmpresaEscr_cspc, such as a lower and an upper bound, use this
                    ' one for the first and read TearOff.EmpresaEscr_cspc for the second, which is
                    ' registered on its own.
                    _EmpresaEscr_cspc_W = TearOff.EmpresaEscr_cspc
                End If
                Return _EmpresaEscr_cspc_W
            End Get
        End Property

        Public ReadOnly Property Tributacao_cspc() As WhereParameter
            Get
                If _Tributacao_cspc_W Is Nothing Then
                    ' Mixing the two paths registers twice. Reading TearOff.Tributacao_cspc and
                    ' then Tributacao_cspc leaves two Tributacao_cspc filters, because the
                    ' tear-off read is not stored in _Tributacao_cspc_W and this property then
                    ' registers its own.
                    _Tributacao_cspc_W = TearOff.Tributacao_cspc
                End If
                Return _Tributacao_cspc_W
            End Get
        End Property

        Public ReadOnly Property Escrituracao_cspc() As WhereParameter
            Get
                If _Escrituracao_cspc_W Is Nothing Then
                    ' The Query and QuerySource used are the ones the entity has at the moment of
                    ' this first read. If the entity's Query were replaced later, this cached
                    ' parameter would stay registered with the earlier Query, and later reads
                    ' would not move it.
                    _Escrituracao_cspc_W = TearOff.Escrituracao_cspc
                End If
                Return _Escrituracao_cspc_W
            End Get
        End Property

        Public ReadOnly Property BuscarReceita_cspc() As WhereParameter
            Get
                If _BuscarReceita_cspc_W Is Nothing Then
                    ' Any first read registers the filter, including one made only to look at it,
                    ' such as a property evaluated in a debugger watch window.
                    _BuscarReceita_cspc_W = TearOff.BuscarReceita_cspc
                End If
                Return _BuscarReceita_cspc_W
            End Get
        End Property

        Public ReadOnly Property AtividadePreponderante_cspc() As WhereParameter
            Get
                If _AtividadePreponderante_cspc_W Is Nothing Then
                    _AtividadePreponderante_cspc_W = TearOff.AtividadePreponderante_cspc
                End If
                Return _AtividadePreponderante_cspc_W
            End Get
        End Property

        Public ReadOnly Property IncidenciaTributaria_cspc() As WhereParameter
            Get
                If _IncidenciaTributaria_cspc_W Is Nothing Then
                    _IncidenciaTributaria_cspc_W = TearOff.IncidenciaTributaria_cspc
                End If
                Return _IncidenciaTributaria_cspc_W
            End Get
        End Property

        Public ReadOnly Property IndicadorSituacao_cspc() As WhereParameter
            Get
                If _IndicadorSituacao_cspc_W Is Nothing Then
                    _IndicadorSituacao_cspc_W = TearOff.IndicadorSituacao_cspc
                End If
                Return _IndicadorSituacao_cspc_W
            End Get
        End Property

        Public ReadOnly Property ApropriacaoCreditos_cspc() As WhereParameter
            Get
                If _ApropriacaoCreditos_cspc_W Is Nothing Then
                    _ApropriacaoCreditos_cspc_W = TearOff.ApropriacaoCreditos_cspc
                End If
                Return _ApropriacaoCreditos_cspc_W
            End Get
        End Property

        Public ReadOnly Property NaturezaJuridica_cspc() As WhereParameter
            Get
                If _NaturezaJuridica_cspc_W Is Nothing Then
                    _NaturezaJuridica_cspc_W = TearOff.NaturezaJuridica_cspc
                End If
                Return _NaturezaJuridica_cspc_W
            End Get
        End Property

        Public ReadOnly Property TipoContribuicao_cspc() As WhereParameter
            Get
                If _TipoContribuicao_cspc_W Is Nothing Then
                    ' Changing the operand on the returned object, for example away from Equal,
                    ' also holds for later reads of this property, since they all return the same
                    ' instance.
                    _TipoContribuicao_cspc_W = TearOff.TipoContribuicao_cspc
                End If
                Return _TipoContribuicao_cspc_W
            End Get
        End Property

        Public ReadOnly Property PossuiParceiro_cspc() As WhereParameter
            Get
                If _PossuiParceiro_cspc_W Is Nothing Then
                    _PossuiParceiro_cspc_W = TearOff.PossuiParceiro_cspc
                End If
                Return _PossuiParceiro_cspc_W
            End Get
        End Property

        Public ReadOnly Property ParticipaReceita_cspc() As WhereParameter
            Get
                If _ParticipaReceita_cspc_W Is Nothing Then
                    _ParticipaReceita_cspc_W = TearOff.ParticipaReceita_cspc
                End If
                Return _ParticipaReceita_cspc_W
            End Get
        End Property

        Public ReadOnly Property ParticipaDespesa_cspc() As WhereParameter
            Get
                If _ParticipaDespesa_cspc_W Is Nothing Then
                    _ParticipaDespesa_cspc_W = TearOff.ParticipaDespesa_cspc
                End If
                Return _ParticipaDespesa_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' From here on, the filter properties match the columns held by MyFields. The caching
        ''' rule is the same: one registered filter per column until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property PorcParceria_cspc() As WhereParameter
            Get
                ' Reading this filter does not consult MyFields.PorcParceria_cspc or any Field.
                ' The value to filter on must be set on the returned WhereParameter itself.
                If _PorcParceria_cspc_W Is Nothing Then
                    _PorcParceria_cspc_W = TearOff.PorcParceria_cspc
                End If
                Return _PorcParceria_cspc_W
            End Get
        End Property

        Public ReadOnly Property GerarReceitaFutura_cspc() As WhereParameter
            Get
                If _GerarReceitaFutura_cspc_W Is Nothing Then
                    _GerarReceitaFutura_cspc_W = TearOff.GerarReceitaFutura_cspc
                End If
                Return _GerarReceitaFutura_cspc_W
            End Get
        End Property

        Public ReadOnly Property ApuracaoReceitaBruta_cspc() As WhereParameter
            Get
                If _ApuracaoReceitaBruta_cspc_W Is Nothing Then
                    _ApuracaoReceitaBruta_cspc_W = TearOff.ApuracaoReceitaBruta_cspc
                End If
                Return _ApuracaoReceitaBruta_cspc_W
            End Get
        End Property

        Public ReadOnly Property CodigoReceita_cspc() As WhereParameter
            Get
                If _CodigoReceita_cspc_W Is Nothing Then
                    _CodigoReceita_cspc_W = TearOff.CodigoReceita_cspc
                End If
                Return _CodigoReceita_cspc_W
            End Get
        End Property

        Public ReadOnly Property AtivoInat_cspc() As WhereParameter
            Get
                If _AtivoInat_cspc_W Is Nothing Then
                    _AtivoInat_cspc_W = TearOff.AtivoInat_cspc
                End If
                Return _AtivoInat_cspc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cspc() As WhereParameter
            Get
                If _DataCad_cspc_W Is Nothing Then
                    _DataCad_cspc_W = TearOff.DataCad_cspc
                End If
                Return _DataCad_cspc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cspc() As WhereParameter
            Get
                If _UsrCad_cspc_W Is Nothing Then
                    _UsrCad_cspc_W = TearOff.UsrCad_cspc
                End If
                Return _UsrCad_cspc_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cspc() As WhereParameter
            Get
                If _Anexos_cspc_W Is Nothing Then
                    _Anexos_cspc_W = TearOff.Anexos_cspc
                End If
                Return _Anexos_cspc_W
            End Get
        End Property

        Public ReadOnly Property PeriodoApuracao_cspc() As WhereParameter
            Get
                If _PeriodoApuracao_cspc_W Is Nothing Then
                    _PeriodoApuracao_cspc_W = TearOff.PeriodoApuracao_cspc
                End If
                Return _PeriodoApuracao_cspc_W
            End Get
        End Property

        Public ReadOnly Property PercentualCisao_cspc() As WhereParameter
            Get
                If _PercentualCisao_cspc_W Is Nothing Then
                    _PercentualCisao_cspc_W = TearOff.PercentualCisao_cspc
                End If
                Return _PercentualCisao_cspc_W
            End Get
        End Property

        Public ReadOnly Property DataSituacaoEspecial_cspc() As WhereParameter
            Get
                If _DataSituacaoEspecial_cspc_W Is Nothing Then
                    _DataSituacaoEspecial_cspc_W = TearOff.DataSituacaoEspecial_cspc
                End If
                Return _DataSituacaoEspecial_cspc_W
            End Get
        End Property

        Public ReadOnly Property EstimativaLucroRealAnual_cspc() As WhereParameter
            Get
                If _EstimativaLucroRealAnual_cspc_W Is Nothing Then
                    _EstimativaLucroRealAnual_cspc_W = TearOff.EstimativaLucroRealAnual_cspc
                End If
                Return _EstimativaLucroRealAnual_cspc_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqIRPJ_cspc() As WhereParameter
            Get
                If _PorcAliqIRPJ_cspc_W Is Nothing Then
                    _PorcAliqIRPJ_cspc_W = TearOff.PorcAliqIRPJ_cspc
                End If
                Return _PorcAliqIRPJ_cspc_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqCSLL_cspc() As WhereParameter
            Get
                If _PorcAliqCSLL_cspc_W Is Nothing Then
                    _PorcAliqCSLL_cspc_W = TearOff.PorcAliqCSLL_cspc
                End If
                Return _PorcAliqCSLL_cspc_W
            End Get
        End Property

        Public ReadOnly Property ValLimiteAdicIRPJ_cspc() As WhereParameter
            Get
                If _ValLimiteAdicIRPJ_cspc_W Is Nothing Then
                    _ValLimiteAdicIRPJ_cspc_W = TearOff.ValLimiteAdicIRPJ_cspc
                End If
                Return _ValLimiteAdicIRPJ_cspc_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqAdicIRPJ_cspc() As WhereParameter
            Get
                If _PorcAliqAdicIRPJ_cspc_W Is Nothing Then
                    _PorcAliqAdicIRPJ_cspc_W = TearOff.PorcAliqAdicIRPJ_cspc
                End If
                Return _PorcAliqAdicIRPJ_cspc_W
            End Get
        End Property

        Public ReadOnly Property CodigoCmf_cspc() As WhereParameter
            Get
                If _CodigoCmf_cspc_W Is Nothing Then
                    _CodigoCmf_cspc_W = TearOff.CodigoCmf_cspc
                End If
                Return _CodigoCmf_cspc_W
            End Get
        End Property

        Public ReadOnly Property Padrao_cspc() As WhereParameter
            Get
                If _Padrao_cspc_W Is Nothing Then
                    _Padrao_cspc_W = TearOff.Padrao_cspc
                End If
                Return _Padrao_cspc_W
            End Get
        End Property

        Public ReadOnly Property CapIRRFRetido_cspc() As WhereParameter
            Get
                If _CapIRRFRetido_cspc_W Is Nothing Then
                    _CapIRRFRetido_cspc_W = TearOff.CapIRRFRetido_cspc
                End If
                Return _CapIRRFRetido_cspc_W
            End Get
        End Property

        Public ReadOnly Property CapIRPJTotal_cspc() As WhereParameter
            Get
                If _CapIRPJTotal_cspc_W Is Nothing Then
                    _CapIRPJTotal_cspc_W = TearOff.CapIRPJTotal_cspc
                End If
                Return _CapIRPJTotal_cspc_W
            End Get
        End Property

        Public ReadOnly Property CapIRPJCredito_cspc() As WhereParameter
            Get
                If _CapIRPJCredito_cspc_W Is Nothing Then
                    _CapIRPJCredito_cspc_W = TearOff.CapIRPJCredito_cspc
                End If
                Return _CapIRPJCredito_cspc_W
            End Get
        End Property

        Public ReadOnly Property CapCSLLRetida_cspc() As WhereParameter
            Get
                If _CapCSLLRetida_cspc_W Is Nothing Then
                    _CapCSLLRetida_cspc_W = TearOff.CapCSLLRetida_cspc
                End If
                Return _CapCSLLRetida_cspc_W
            End Get
        End Property

        Public ReadOnly Property CapCSLLTotal_cspc() As WhereParameter
            Get
                If _CapCSLLTotal_cspc_W Is Nothing Then
                    _CapCSLLTotal_cspc_W = TearOff.CapCSLLTotal_cspc
                End If
                Return _CapCSLLTotal_cspc_W
            End Get
        End Property

        Public ReadOnly Property CapCSLLCredito_cspc() As WhereParameter
            Get
                If _CapCSLLCredito_cspc_W Is Nothing Then
                    _CapCSLLCredito_cspc_W = TearOff.CapCSLLCredito_cspc
                End If
                Return _CapCSLLCredito_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' Holds the tear-off once it has been created. It stays Nothing until TearOff is first
        ''' read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off is the uncached side of the clause. Each property read creates a
            ''' fresh equality filter and registers it with the query. Reading a tear-off
            ''' property directly twice therefore adds two filters for the same column. Use the
            ''' cached properties on WhereClause when only one filter per column is wanted.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' WhereClause.TearOff passes Me here, and the clause is kept for as long as the
                ' tear-off lives, so every filter it builds goes to that clause's entity.
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_cspc() As WhereParameter
                Get
                    ' The column name string and the Parameters entry must name the same
                    ' column; change them together when renaming. The operand defaults to
                    ' Equal, and callers can change it on the returned object.
                    Dim where As WhereParameter = New WhereParameter("Num_cspc", Parameters.Num_cspc, WhereParameter.Operand.Equal)
                    ' Registration happens before the caller sets a value. The filter is part
                    ' of the query as soon as it is read, even if the caller never assigns to
                    ' it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The same object that was registered is returned. Values and operands set
                    ' on it by the caller therefore apply to the filter already in the query.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_cspc() As WhereParameter
                Get
                    ' Each read constructs a new WhereParameter, so two reads give two distinct
                    ' objects. A value set on one has no effect on the other, even though both sit
                    ' in the query.
                    Dim where As WhereParameter = New WhereParameter("Descricao_cspc", Parameters.Descricao_cspc, WhereParameter.Operand.Equal)
                    ' If AddWhereParemeter throws, the new object is dropped before Return, so the
                    ' caller never gets a reference to a parameter that failed to register.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaEscr_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpresaEscr_cspc", Parameters.EmpresaEscr_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tributacao_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tributacao_cspc", Parameters.Tributacao_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Escrituracao_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Escrituracao_cspc", Parameters.Escrituracao_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used to reach the clause's private entity when registering
            ''' filters. It is set once in the constructor.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Clears every filter this clause has built. Afterwards the next read of any column
        ''' property creates and registers a new parameter.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every cached parameter must be dropped here. A cache left set would hand back an
            ' object that is no longer registered with the query, so values set on it would
            ' not filter anything. When a column is added, add it both to the fields below and
            ' to this list.
            _Num_cspc_W = Nothing
            ' On a fresh clause, or on a second call in a row, these assignments change nothing
            ' because the slots are already Nothing, but the flush at the end still runs each
            ' time.
            _Descricao_cspc_W = Nothing
            _EmpresaEscr_cspc_W = Nothing
            _Tributacao_cspc_W = Nothing
            _Escrituracao_cspc_W = Nothing
            ' The order of these assignments does not matter. Each only drops a reference, and
            ' none of them touches the query until the flush.
            _BuscarReceita_cspc_W = Nothing
            _AtividadePreponderante_cspc_W = Nothing
            _IncidenciaTributaria_cspc_W = Nothing
            _IndicadorSituacao_cspc_W = Nothing
            _ApropriacaoCreditos_cspc_W = Nothing
            _NaturezaJuridica_cspc_W = Nothing
            _TipoContribuicao_cspc_W = Nothing
            _PossuiParceiro_cspc_W = Nothing
            _ParticipaReceita_cspc_W = Nothing
            _ParticipaDespesa_cspc_W = Nothing
            ' The columns held by MyFields are cleared in the same pass. There is no way to reset
            ' one column alone, so to drop one filter, reset everything and read again the filters
            ' still wanted.
            _PorcParceria_cspc_W = Nothing
            _GerarReceitaFutura_cspc_W = Nothing
            _ApuracaoReceitaBruta_cspc_W = Nothing
            _CodigoReceita_cspc_W = Nothing
            _AtivoInat_cspc_W = Nothing
            _DataCad_cspc_W = Nothing
            _UsrCad_cspc_W = Nothing
            _Anexos_cspc_W = Nothing
            _PeriodoApuracao_cspc_W = Nothing
            _PercentualCisao_cspc_W = Nothing
            _DataSituacaoEspecial_cspc_W = Nothing
            _EstimativaLucroRealAnual_cspc_W = Nothing
            _PorcAliqIRPJ_cspc_W = Nothing
            _PorcAliqCSLL_cspc_W = Nothing
            _ValLimiteAdicIRPJ_cspc_W = Nothing
            _PorcAliqAdicIRPJ_cspc_W = Nothing
            _CodigoCmf_cspc_W = Nothing
            _Padrao_cspc_W = Nothing
            _CapIRRFRetido_cspc_W = Nothing
            _CapIRPJTotal_cspc_W = Nothing
            _CapIRPJCredito_cspc_W = Nothing
            _CapCSLLRetida_cspc_W = Nothing
            _CapCSLLTotal_cspc_W = Nothing
            ' The flush follows this last slot. If _entity or its Query is Nothing, it throws
            ' NullReferenceException with every cache here already emptied.
            _CapCSLLCredito_cspc_W = Nothing
            ' The flush runs after the caches are cleared, so no cached property still points
            ' at a parameter that is gone from the query. Skipping the flush would leave old
            ' filters in place even though the properties would create new ones.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Entity whose Query receives every filter built by this clause. It is set only in the
        ''' constructor.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' One cache slot per column. Nothing means no filter has been registered for that
        ''' column since construction or the last WhereClauseReset.
        ''' </summary>
        Private _Num_cspc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The explicit = Nothing gives the same start value a reference field gets by default, the
        ''' state in which the next getter read will register a filter.
        ''' </summary>
        Private _Descricao_cspc_W As WhereParameter = Nothing
        Private _EmpresaEscr_cspc_W As WhereParameter = Nothing
        Private _Tributacao_cspc_W As WhereParameter = Nothing
        Private _Escrituracao_cspc_W As WhereParameter = Nothing
        Private _BuscarReceita_cspc_W As WhereParameter = Nothing
        Private _AtividadePreponderante_cspc_W As WhereParameter = Nothing
        Private _IncidenciaTributaria_cspc_W As WhereParameter = Nothing
        Private _IndicadorSituacao_cspc_W As WhereParameter = Nothing
        Private _ApropriacaoCreditos_cspc_W As WhereParameter = Nothing
        Private _NaturezaJuridica_cspc_W As WhereParameter = Nothing
        Private _TipoContribuicao_cspc_W As WhereParameter = Nothing
        Private _PossuiParceiro_cspc_W As WhereParameter = Nothing
        Private _ParticipaReceita_cspc_W As WhereParameter = Nothing
        Private _ParticipaDespesa_cspc_W As WhereParameter = Nothing
        ''' <summary>
        ''' A slot is written only by its own property getter and emptied only by WhereClauseReset.
        ''' No other member of this class assigns it.
        ''' </summary>
        Private _PorcParceria_cspc_W As WhereParameter = Nothing
        Private _GerarReceitaFutura_cspc_W As WhereParameter = Nothing
        Private _ApuracaoReceitaBruta_cspc_W As WhereParameter = Nothing
        Private _CodigoReceita_cspc_W As WhereParameter = Nothing
        Private _AtivoInat_cspc_W As WhereParameter = Nothing
        Private _DataCad_cspc_W As WhereParameter = Nothing
        Private _UsrCad_cspc_W As WhereParameter = Nothing
        Private _Anexos_cspc_W As WhereParameter = Nothing
        Private _PeriodoApuracao_cspc_W As WhereParameter = Nothing
        Private _PercentualCisao_cspc_W As WhereParameter = Nothing
        Private _DataSituacaoEspecial_cspc_W As WhereParameter = Nothing
        Private _EstimativaLucroRealAnual_cspc_W As WhereParameter = Nothing
        Private _PorcAliqIRPJ_cspc_W As WhereParameter = Nothing
        Private _PorcAliqCSLL_cspc_W As WhereParameter = Nothing
        Private _ValLimiteAdicIRPJ_cspc_W As WhereParameter = Nothing
        Private _PorcAliqAdicIRPJ_cspc_W As WhereParameter = Nothing
        Private _CodigoCmf_cspc_W As WhereParameter = Nothing
        Private _Padrao_cspc_W As WhereParameter = Nothing
        Private _CapIRRFRetido_cspc_W As WhereParameter = Nothing
        Private _CapIRPJTotal_cspc_W As WhereParameter = Nothing
        Private _CapIRPJCredito_cspc_W As WhereParameter = Nothing
        Private _CapCSLLRetida_cspc_W As WhereParameter = Nothing
        Private _CapCSLLTotal_cspc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The slots belong to one clause instance, so two WhereClause objects over the same entity
        ''' each cache and register their own filters in the same Query. The flush in
        ''' WhereClauseReset is called with no arguments on that shared Query, so nothing passed to
        ''' it narrows it to this clause's filters.
        ''' </summary>
        Private _CapCSLLCredito_cspc_W As WhereParameter = Nothing
    End Class
#End Region

End Class
