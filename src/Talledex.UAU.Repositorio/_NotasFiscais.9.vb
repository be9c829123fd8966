' Builds the aggregate and join parts of an entity's query. Inside AggregateClause, a tear-off
' class turns each column into an AggregateParameter and registers it on the owning entity's query
' at the moment its property is read. Cached properties on the clause keep one such parameter per
' column until AggregateClauseReset drops the cache and flushes the query's aggregate parameters.
' JoinClause wraps a single JoinParameter. It forwards result-column changes to that parameter,
' clears its join conditions along with one slot per column, and lazily builds one
' TearOffJoinParameter over the same JoinParameter. Reading an aggregate property changes the
' query, so the order and number of reads decide what the query ends up holding.
Imports Talledex.UAU.DAL

#Region "Abstract Class: _NotasFiscais"

Partial Public MustInherit Class _NotasFiscais
    Inherits SqlClientEntity

#Region "Aggregate Clause"

    Partial Public Class AggregateClause

#Region "Aggregate Parameters"

        ''' <summary>
        ''' Reads are cached in _CodigoTctn_nf_W. The first read registers a parameter, and
        ''' later reads return that same object. The TearOffAggregateParameter property of the
        ''' same name behaves differently: it adds a new parameter to the query on every call.
        ''' </summary>
        Public ReadOnly Property CodigoTctn_nf() As AggregateParameter
            Get
                ' Nothing means no parameter has been taken since the clause was built or
                ' since the last AggregateClauseReset.
                If _CodigoTctn_nf_W Is Nothing Then
                    ' The field receives the very object the tear-off getter just passed to
                    ' AddAggregateParameter. Example: after a reset, three reads of CodigoTctn_nf
                    ' reach the tear-off once and leave a single CodigoTctn_nf parameter on the
                    ' query, and all three reads return that one object.
                    _CodigoTctn_nf_W = TearOff.CodigoTctn_nf
                End If
                ' The field is returned rather than a local result, so every caller until the next
                ' reset gets the one object stored in the cache.
                Return _CodigoTctn_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as CodigoTctn_nf: one parameter for this field until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property CodPesIntermediario_nf() As AggregateParameter
            Get
                ' This uses the same lazy pattern as CodigoTctn_nf but has its own field. Taking
                ' or caching one column's parameter never registers or drops another column's
                ' parameter.
                If _CodPesIntermediario_nf_W Is Nothing Then
                    ' This read registers the CodPesIntermediario_nf parameter on the query, and
                    ' between resets it runs at most once.
                    _CodPesIntermediario_nf_W = TearOff.CodPesIntermediario_nf
                End If
                ' Returns the cached instance, even when the parameter was registered by an
                ' earlier caller of this clause.
                Return _CodPesIntermediario_nf_W
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Drops every cached aggregate parameter, then flushes the aggregate parameters from
        ''' the entity's query, so summaries set up for one query do not carry into the next.
        ''' Any field that gets a cached _W property must also be set to Nothing here, or its
        ''' old parameter keeps being returned after a reset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Both halves are needed. Clearing only these fields would leave the query holding
            ' the old parameters. Flushing only the query would leave the cached properties
            ' returning parameters taken before the flush.
            _Empresa_nf_W = Nothing
            ' Each assignment only drops one reference and none of them reads another, so their
            ' order among themselves does not matter. They do not need to be finished before the
            ' flush for the result to be the same, because nothing reads the cache in between.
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
            ' These two fields back the cached properties at the top of this clause. If either
            ' line were left out, that property would keep returning a parameter taken before the
            ' reset while the query no longer lists it after the flush.
            _CodigoTctn_nf_W = Nothing
            _CodPesIntermediario_nf_W = Nothing

            ' After this call, the next read of a cached property goes back through TearOff
            ' and gets a fresh parameter.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

#Region "AggregateParameter TearOff's"

        ''' <summary>
        ''' Builds aggregate parameters with no caching. Every property read creates a new
        ''' AggregateParameter and adds it to the owning entity's query. Read each property once
        ''' per wanted summary, or use the cached properties of AggregateClause, which register
        ''' a field only once until reset.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The clause must not be Nothing. Every getter reaches the query through
            ''' _clause._entity and would throw a NullReferenceException on the first read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' Only the reference is stored, and no parameter is registered here. Building a
                ' tear-off by itself leaves the query unchanged until a property is read.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every property in this class follows the same three steps: build a parameter from
            ''' the column text and its Parameters entry, add it to the query reached through
            ''' _clause, and return it. Reading Empresa_nf twice adds two Empresa_nf parameters to
            ''' the query.
            ''' </summary>
            Public ReadOnly Property Empresa_nf() As AggregateParameter
                Get
                    ' The column name is written twice, once as text and once as the
                    ' Parameters member, so renaming a column means changing both together in
                    ' each getter.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_nf", Parameters.Empresa_nf)
                    ' Registration happens inside the getter, so any read adds a parameter,
                    ' even one made only to look at it. Evaluating this property in a debugger
                    ' watch window does so as well.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller receives the object that was passed to AddAggregateParameter.
                    ' That is what lets the cached properties of AggregateClause hand out the
                    ' registered parameter itself.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serie_nf() As AggregateParameter
                Get
                    ' The parameter is constructed before the query is reached. If _clause._entity
                    ' or its Query is Nothing, the NullReferenceException comes after
                    ' construction, and the new object is lost without being registered.
                    Dim where As AggregateParameter = New AggregateParameter("Serie_nf", Parameters.Serie_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_nf() As AggregateParameter
                Get
                    ' Example: reading Tipo_nf, then Status_nf, then Tipo_nf again leaves three
                    ' parameters on the query, two of them for Tipo_nf, because no getter here
                    ' checks for a column already added.
                    Dim where As AggregateParameter = New AggregateParameter("Tipo_nf", Parameters.Tipo_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Status_nf", Parameters.Status_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IESubst_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IESubst_nf", Parameters.IESubst_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEmis_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataEmis_nf", Parameters.DataEmis_nf)
                    ' Registration happens at read time, so parameters reach the query in the
                    ' order the properties are read, not in the order they are declared in this
                    ' class.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataSaiEnt_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataSaiEnt_nf", Parameters.DataSaiEnt_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodPes_nf", Parameters.CodPes_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PracaPgto_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PracaPgto_nf", Parameters.PracaPgto_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfPgto_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UfPgto_nf", Parameters.UfPgto_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTotNota_nf() As AggregateParameter
                Get
                    ' Nothing in the getter depends on the column's data type. Date, text and
                    ' value columns all go through this identical path, and only the name and the
                    ' Parameters entry differ.
                    Dim where As AggregateParameter = New AggregateParameter("ValorTotNota_nf", Parameters.ValorTotNota_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Especie_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Especie_nf", Parameters.Especie_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usuario_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Usuario_nf", Parameters.Usuario_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_nf() As AggregateParameter
                Get
                    ' Parameters.Obs_nf is read anew on each call and is not stored by the
                    ' tear-off. The only state this class keeps is _clause.
                    Dim where As AggregateParameter = New AggregateParameter("Obs_nf", Parameters.Obs_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondPgto_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CondPgto_nf", Parameters.CondPgto_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodFisc_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodFisc_nf", Parameters.CodFisc_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodServAux_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodServAux_nf", Parameters.CodServAux_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_nf", Parameters.DataCad_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaEscr_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EmpresaEscr_nf", Parameters.EmpresaEscr_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_nf() As AggregateParameter
                Get
                    ' If the AggregateParameter constructor throws for this column,
                    ' AddAggregateParameter is never reached, so a failed read adds nothing to the
                    ' query.
                    Dim where As AggregateParameter = New AggregateParameter("Num_nf", Parameters.Num_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCid_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCid_nf", Parameters.NumCid_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfAux_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumNfAux_nf", Parameters.NumNfAux_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NfEletronica_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NfEletronica_nf", Parameters.NfEletronica_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndPag_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndPag_nf", Parameters.IndPag_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CNAE_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CNAE_nf", Parameters.CNAE_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RetiradaDif_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RetiradaDif_nf", Parameters.RetiradaDif_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntregaDif_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EntregaDif_nf", Parameters.EntregaDif_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EspecieAux_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EspecieAux_nf", Parameters.EspecieAux_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SerieAux_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SerieAux_nf", Parameters.SerieAux_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SituacaoAux_nf() As AggregateParameter
                Get
                    ' Like every getter here, this one has no cache field of its own. The whole
                    ' tear-off can be read any number of times, and the query grows by one
                    ' parameter per read.
                    Dim where As AggregateParameter = New AggregateParameter("SituacaoAux_nf", Parameters.SituacaoAux_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFinalAux_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumFinalAux_nf", Parameters.NumFinalAux_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPagLivroAux_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPagLivroAux_nf", Parameters.NumPagLivroAux_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObejtoIsentoAux_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObejtoIsentoAux_nf", Parameters.ObejtoIsentoAux_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMnf_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumMnf_nf", Parameters.NumMnf_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaturezaOperacaoAux_nf() As AggregateParameter
                Get
                    ' As in the other getters, the text literal and the Parameters member carry
                    ' the same name, so any change to this column touches both arguments on this
                    ' line.
                    Dim where As AggregateParameter = New AggregateParameter("NaturezaOperacaoAux_nf", Parameters.NaturezaOperacaoAux_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRPS_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumRPS_nf", Parameters.NumRPS_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Estrangeiro_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Estrangeiro_nf", Parameters.Estrangeiro_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SPEDPisCofins_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SPEDPisCofins_nf", Parameters.SPEDPisCofins_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfle_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumNfle_nf", Parameters.NumNfle_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IncidenciaTributaria_nf() As AggregateParameter
                Get
                    ' Reads made through a debugger, a logging call or any code that only inspects
                    ' the property add parameters just as deliberate reads do, because
                    ' registration sits in the getter.
                    Dim where As AggregateParameter = New AggregateParameter("IncidenciaTributaria_nf", Parameters.IncidenciaTributaria_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRPSPrefeitura_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumRPSPrefeitura_nf", Parameters.NumRPSPrefeitura_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCsf_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCsf_nf", Parameters.NumCsf_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EnviarSPEDReinf_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EnviarSPEDReinf_nf", Parameters.EnviarSPEDReinf_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoTtsr_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoTtsr_nf", Parameters.CodigoTtsr_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Obra_nf", Parameters.Obra_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MeioPagamento_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("MeioPagamento_nf", Parameters.MeioPagamento_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoContribuinteICMS_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoContribuinteICMS_nf", Parameters.TipoContribuinteICMS_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConsumidorFinal_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ConsumidorFinal_nf", Parameters.ConsumidorFinal_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrMeioPagamento_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DescrMeioPagamento_nf", Parameters.DescrMeioPagamento_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_nf() As AggregateParameter
                Get
                    ' Several tear-offs built over the same clause all register on that clause's
                    ' entity query. The parameters they add accumulate in the same place.
                    Dim where As AggregateParameter = New AggregateParameter("Origem_nf", Parameters.Origem_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoNbs_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoNbs_nf", Parameters.CodigoNbs_nf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Unlike AggregateClause.CodigoTctn_nf, this property adds another parameter to
            ''' the query each time it is read.
            ''' </summary>
            Public ReadOnly Property CodigoTctn_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoTctn_nf", Parameters.CodigoTctn_nf)
                    ' AggregateClause.CodigoTctn_nf reaches this getter only when its cache is
                    ' empty. Code that reads this property directly bypasses the cache and adds
                    ' another parameter each time.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Unlike AggregateClause.CodPesIntermediario_nf, this property adds another
            ''' parameter to the query each time it is read.
            ''' </summary>
            Public ReadOnly Property CodPesIntermediario_nf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodPesIntermediario_nf", Parameters.CodPesIntermediario_nf)
                    ' AggregateClause.CodPesIntermediario_nf reaches this getter only when its
                    ' cache is empty. A direct read here after that cache was filled adds a second
                    ' CodPesIntermediario_nf parameter alongside the cached one.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Assigned only in the constructor. All parameters built by one tear-off therefore
            ''' go to the same clause's query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

#End Region

    End Class 'AggregateClause

#End Region

#Region "JoinClause"

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' JParameter is stored as given and not checked. AddResultColumn, ClearResultColumn,
        ''' ClearJoinConditions and TearOff all use it, so a Nothing here fails only at the
        ''' first of those calls.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' Nothing else is built here. The tear-off and every per-column condition slot start
            ' out as Nothing.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first read and then reused. Every caller of TearOff on this clause gets
        ''' the same TearOffJoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Lazy creation means a clause whose TearOff is never read never builds a
                ' tear-off. ClearJoinConditions does not set _tearOff back to Nothing, so the same
                ' tear-off instance is kept across a clear.
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter this clause was built with, not
                    ' a new one.
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                ' Repeated reads return this single instance rather than building a new
                ' TearOffJoinParameter each time.
                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are kept on the JoinParameter rather than on this clause, and they
        ''' remain until ClearResultColumn is called.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Each call forwards exactly one name. This clause does no duplicate check, so calling
            ' it twice with the same name forwards that name twice.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes only the result columns taken from the joined table. Join conditions stay;
        ''' ClearJoinConditions removes those.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The clear acts on the JoinParameter that was also handed to the tear-off, not on any
            ' state held by this clause itself.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived join clauses can drop the conditions. It empties the
        ''' JoinParameter's JoinConditions collection in place and leaves the result columns as
        ''' they are.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The collection is emptied in place rather than replaced. Any other holder of a
            ' reference to this JoinConditions collection sees it empty afterwards.
            Me._joinparameter.JoinConditions.Clear()
            ' Setting each slot back to Nothing returns the clause to the state it had right after
            ' construction, where every slot starts as Nothing.
            Me._Empresa_nf_J = Nothing
            Me._Serie_nf_J = Nothing
            Me._Tipo_nf_J = Nothing
            Me._Status_nf_J = Nothing
            Me._IESubst_nf_J = Nothing
            Me._DataEmis_nf_J = Nothing
            Me._DataSaiEnt_nf_J = Nothing
            Me._CodPes_nf_J = Nothing
            Me._PracaPgto_nf_J = Nothing
            Me._UfPgto_nf_J = Nothing
            Me._ValorTotNota_nf_J = Nothing
            Me._Especie_nf_J = Nothing
            Me._Usuario_nf_J = Nothing
            Me._Obs_nf_J = Nothing
            Me._CondPgto_nf_J = Nothing
            Me._CodFisc_nf_J = Nothing
            Me._CodServAux_nf_J = Nothing
            Me._DataCad_nf_J = Nothing
            Me._EmpresaEscr_nf_J = Nothing
            Me._Num_nf_J = Nothing
            Me._NumCid_nf_J = Nothing
            Me._NumNfAux_nf_J = Nothing
            Me._NfEletronica_nf_J = Nothing
            Me._IndPag_nf_J = Nothing
            Me._CNAE_nf_J = Nothing
            Me._RetiradaDif_nf_J = Nothing
            Me._EntregaDif_nf_J = Nothing
            Me._EspecieAux_nf_J = Nothing
            Me._SerieAux_nf_J = Nothing
            Me._SituacaoAux_nf_J = Nothing
            Me._NumFinalAux_nf_J = Nothing
            Me._NumPagLivroAux_nf_J = Nothing
            Me._ObejtoIsentoAux_nf_J = Nothing
            Me._NumMnf_nf_J = Nothing
            Me._NaturezaOperacaoAux_nf_J = Nothing
            Me._NumRPS_nf_J = Nothing
            Me._Estrangeiro_nf_J = Nothing
            Me._SPEDPisCofins_nf_J = Nothing
            Me._NumNfle_nf_J = Nothing
            Me._IncidenciaTributaria_nf_J = Nothing
            Me._NumRPSPrefeitura_nf_J = Nothing
            Me._NumCsf_nf_J = Nothing
            Me._EnviarSPEDReinf_nf_J = Nothing
            Me._CodigoTtsr_nf_J = Nothing
            Me._Obra_nf_J = Nothing
            Me._MeioPagamento_nf_J = Nothing
            Me._TipoContribuinteICMS_nf_J = Nothing
            Me._ConsumidorFinal_nf_J = Nothing
            Me._DescrMeioPagamento_nf_J = Nothing
            Me._Origem_nf_J = Nothing
            Me._CodigoNbs_nf_J = Nothing
            Me._CodigoTctn_nf_J = Nothing
            ' This list must name every _J field declared below. A field left out would keep its
            ' value after the clear while JoinConditions itself is empty.
            Me._CodPesIntermediario_nf_J = Nothing
        End Sub

        ''' <summary>
        ''' One slot per invoice field, in the same order as the fields cleared in
        ''' AggregateClauseReset, each starting as Nothing. A new column needs an entry here, a
        ''' _W field cleared in AggregateClauseReset, and a TearOffAggregateParameter property.
        ''' </summary>
        Private _Empresa_nf_J As JoinCondition = Nothing
        ''' <summary>
        ''' The explicit initial value of Nothing matches what ClearJoinConditions assigns. After a
        ''' clear, each slot holds exactly the value it started with.
        ''' </summary>
        Private _Serie_nf_J As JoinCondition = Nothing
        Private _Tipo_nf_J As JoinCondition = Nothing
        Private _Status_nf_J As JoinCondition = Nothing
        Private _IESubst_nf_J As JoinCondition = Nothing
        Private _DataEmis_nf_J As JoinCondition = Nothing
        Private _DataSaiEnt_nf_J As JoinCondition = Nothing
        Private _CodPes_nf_J As JoinCondition = Nothing
        Private _PracaPgto_nf_J As JoinCondition = Nothing
        Private _UfPgto_nf_J As JoinCondition = Nothing
        Private _ValorTotNota_nf_J As JoinCondition = Nothing
        Private _Especie_nf_J As JoinCondition = Nothing
        Private _Usuario_nf_J As JoinCondition = Nothing
        Private _Obs_nf_J As JoinCondition = Nothing
        Private _CondPgto_nf_J As JoinCondition = Nothing
        Private _CodFisc_nf_J As JoinCondition = Nothing
        Private _CodServAux_nf_J As JoinCondition = Nothing
        Private _DataCad_nf_J As JoinCondition = Nothing
        Private _EmpresaEscr_nf_J As JoinCondition = Nothing
        Private _Num_nf_J As JoinCondition = Nothing
        Private _NumCid_nf_J As JoinCondition = Nothing
        Private _NumNfAux_nf_J As JoinCondition = Nothing
        Private _NfEletronica_nf_J As JoinCondition = Nothing
        Private _IndPag_nf_J As JoinCondition = Nothing
        Private _CNAE_nf_J As JoinCondition = Nothing
        Private _RetiradaDif_nf_J As JoinCondition = Nothing
        Private _EntregaDif_nf_J As JoinCondition = Nothing
        Private _EspecieAux_nf_J As JoinCondition = Nothing
        Private _SerieAux_nf_J As JoinCondition = Nothing
        Private _SituacaoAux_nf_J As JoinCondition = Nothing
        Private _NumFinalAux_nf_J As JoinCondition = Nothing
        Private _NumPagLivroAux_nf_J As JoinCondition = Nothing
        Private _ObejtoIsentoAux_nf_J As JoinCondition = Nothing
        Private _NumMnf_nf_J As JoinCondition = Nothing
        Private _NaturezaOperacaoAux_nf_J As JoinCondition = Nothing
        Private _NumRPS_nf_J As JoinCondition = Nothing
        Private _Estrangeiro_nf_J As JoinCondition = Nothing
        Private _SPEDPisCofins_nf_J As JoinCondition = Nothing
        Private _NumNfle_nf_J As JoinCondition = Nothing
        Private _IncidenciaTributaria_nf_J As JoinCondition = Nothing
        Private _NumRPSPrefeitura_nf_J As JoinCondition = Nothing
        Private _NumCsf_nf_J As JoinCondition = Nothing
        Private _EnviarSPEDReinf_nf_J As JoinCondition = Nothing
        Private _CodigoTtsr_nf_J As JoinCondition = Nothing
        Private _Obra_nf_J As JoinCondition = Nothing
        Private _MeioPagamento_nf_J As JoinCondition = Nothing
        Private _TipoContribuinteICMS_nf_J As JoinCondition = Nothing
        Private _ConsumidorFinal_nf_J As JoinCondition = Nothing
        Private _DescrMeioPagamento_nf_J As JoinCondition = Nothing
        Private _Origem_nf_J As JoinCondition = Nothing
        Private _CodigoNbs_nf_J As JoinCondition = Nothing
        ''' <summary>
        ''' These last two slots are paired with the two columns that also have cached aggregate
        ''' properties, and they are cleared in the same position at the end of ClearJoinConditions.
        ''' </summary>
        Private _CodigoTctn_nf_J As JoinCondition = Nothing
        ''' <summary>
        ''' A new column's slot belongs after this one, with a matching Nothing assignment added at
        ''' the end of ClearJoinConditions.
        ''' </summary>
        Private _CodPesIntermediario_nf_J As JoinCondition = Nothing

        ''' <summary>
        ''' Assigned only in the constructor and handed on to the tear-off built by TearOff.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Nothing until the first read of TearOff, and never replaced after that.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class ' JoinClause

#End Region

End Class ' _NotasFiscais

#End Region
