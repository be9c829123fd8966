' Adds column-by-column query helpers to a partial entity class. These helpers cover aggregate
' columns and join conditions. An aggregate property checks its own cache field; on a miss it
' calls a tear-off getter, which builds an AggregateParameter and adds it to the owning entity's
' query, and the result is cached until AggregateClauseReset clears the caches and flushes the
' query's aggregate list. JoinClause wraps one JoinParameter; AddJoinCondition looks up or creates
' a JoinCondition keyed by column name (bare, or bracketed and alias-qualified), and
' ClearJoinConditions empties that keyed collection together with the per-column caches. Both
' kinds of cache must be cleared in step with the query state they shadow.
Imports System
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _NotaFiscalEntTotalProduto
    Inherits SqlClientEntity

#Region "AggregateClause"
    Partial Public Class AggregateClause
        ''' <summary>
        ''' Caches the aggregate parameter for this column on first read. That first read goes
        ''' through TearOff, which creates the parameter and registers it on the query. Later reads
        ''' return the same instance and add nothing. So however often a caller reads this property,
        ''' the column joins the query once per reset.
        ''' </summary>
        ReadOnly Property IncideIPIDespAcess_nfetp() As AggregateParameter
            Get
                ' Worked example: reading ValCBS_nfetp twice gives one trip to TearOff and one
                ' registered parameter; after AggregateClauseReset the field is Nothing again, so
                ' the next read registers exactly one fresh parameter.
                If _IncideIPIDespAcess_nfetp_W Is Nothing Then
                    ' This assignment is also the moment the column is added to the query, because
                    ' the tear-off getter registers the parameter before returning it.
                    _IncideIPIDespAcess_nfetp_W = TearOff.IncideIPIDespAcess_nfetp
                End If
                ' The returned object is the same one that was passed to AddAggregateParameter, so
                ' settings a caller puts on it apply to the registered parameter object.
                Return _IncideIPIDespAcess_nfetp_W
            End Get
        End Property
        ''' <summary>
        ''' Follows the same cache-then-TearOff steps as the property above. The cache field and the
        ''' TearOff member it reads must both belong to IncideIPIDesconto_nfetp, or the property
        ''' would return another column's parameter.
        ''' </summary>
        ReadOnly Property IncideIPIDesconto_nfetp() As AggregateParameter
            Get
                If _IncideIPIDesconto_nfetp_W Is Nothing Then
                    _IncideIPIDesconto_nfetp_W = TearOff.IncideIPIDesconto_nfetp
                End If
                Return _IncideIPIDesconto_nfetp_W
            End Get
        End Property
        ''' <summary>
        ''' Caches the ValBaseCBSIBS_nfetp parameter. A read that misses the cache adds one
        ''' aggregate entry to the query, and a read that hits it adds none.
        ''' </summary>
        ReadOnly Property ValBaseCBSIBS_nfetp() As AggregateParameter
            Get
                If _ValBaseCBSIBS_nfetp_W Is Nothing Then
                    _ValBaseCBSIBS_nfetp_W = TearOff.ValBaseCBSIBS_nfetp
                End If
                Return _ValBaseCBSIBS_nfetp_W
            End Get
        End Property
        ''' <summary>
        ''' Same pattern for ValCBS_nfetp. Its cache field is one of those cleared in
        ''' AggregateClauseReset, which is what lets it register again after a reset.
        ''' </summary>
        ReadOnly Property ValCBS_nfetp() As AggregateParameter
            Get
                If _ValCBS_nfetp_W Is Nothing Then
                    _ValCBS_nfetp_W = TearOff.ValCBS_nfetp
                End If
                Return _ValCBS_nfetp_W
            End Get
        End Property
        ''' <summary>
        ''' Same pattern for ValIBSUF_nfetp. Reading it through TearOff directly instead of here
        ''' would skip the cache and add an entry on every read.
        ''' </summary>
        ReadOnly Property ValIBSUF_nfetp() As AggregateParameter
            Get
                If _ValIBSUF_nfetp_W Is Nothing Then
                    _ValIBSUF_nfetp_W = TearOff.ValIBSUF_nfetp
                End If
                Return _ValIBSUF_nfetp_W
            End Get
        End Property
        ''' <summary>
        ''' Same pattern for ValIBSMunicipio_nfetp. The cache lives in _ValIBSMunicipio_nfetp_W,
        ''' which AggregateClauseReset sets back to Nothing.
        ''' </summary>
        ReadOnly Property ValIBSMunicipio_nfetp() As AggregateParameter
            Get
                If _ValIBSMunicipio_nfetp_W Is Nothing Then
                    _ValIBSMunicipio_nfetp_W = TearOff.ValIBSMunicipio_nfetp
                End If
                Return _ValIBSMunicipio_nfetp_W
            End Get
        End Property
        ''' <summary>
        ''' Same pattern for NumCimpCBS_nfetp. The first read after construction or after a reset is
        ''' the only one that touches the query.
        ''' </summary>
        ReadOnly Property NumCimpCBS_nfetp() As AggregateParameter
            Get
                If _NumCimpCBS_nfetp_W Is Nothing Then
                    _NumCimpCBS_nfetp_W = TearOff.NumCimpCBS_nfetp
                End If
                Return _NumCimpCBS_nfetp_W
            End Get
        End Property
        ''' <summary>
        ''' Same pattern for NumCimpIBSUF_nfetp. Each column has its own cache field, so reading one
        ''' column never registers another.
        ''' </summary>
        ReadOnly Property NumCimpIBSUF_nfetp() As AggregateParameter
            Get
                If _NumCimpIBSUF_nfetp_W Is Nothing Then
                    _NumCimpIBSUF_nfetp_W = TearOff.NumCimpIBSUF_nfetp
                End If
                Return _NumCimpIBSUF_nfetp_W
            End Get
        End Property
        ''' <summary>
        ''' Same pattern for NumCimpIBSMun_nfetp. Its cache field is reset with the others in
        ''' AggregateClauseReset.
        ''' </summary>
        ReadOnly Property NumCimpIBSMun_nfetp() As AggregateParameter
            Get
                If _NumCimpIBSMun_nfetp_W Is Nothing Then
                    _NumCimpIBSMun_nfetp_W = TearOff.NumCimpIBSMun_nfetp
                End If
                Return _NumCimpIBSMun_nfetp_W
            End Get
        End Property
        ''' <summary>
        ''' Same pattern for CodImpostoCBS_nfetp. The cached instance is returned unchanged until
        ''' AggregateClauseReset runs.
        ''' </summary>
        ReadOnly Property CodImpostoCBS_nfetp() As AggregateParameter
            Get
                If _CodImpostoCBS_nfetp_W Is Nothing Then
                    _CodImpostoCBS_nfetp_W = TearOff.CodImpostoCBS_nfetp
                End If
                Return _CodImpostoCBS_nfetp_W
            End Get
        End Property
        ''' <summary>
        ''' Same pattern for CodImpostoIBSUF_nfetp. A miss goes to the TearOff member of the same
        ''' name.
        ''' </summary>
        ReadOnly Property CodImpostoIBSUF_nfetp() As AggregateParameter
            Get
                If _CodImpostoIBSUF_nfetp_W Is Nothing Then
                    _CodImpostoIBSUF_nfetp_W = TearOff.CodImpostoIBSUF_nfetp
                End If
                Return _CodImpostoIBSUF_nfetp_W
            End Get
        End Property
        ''' <summary>
        ''' Same pattern for CodImpostoIBSMun_nfetp, the last cached aggregate property in this part
        ''' of the class.
        ''' </summary>
        ReadOnly Property CodImpostoIBSMun_nfetp() As AggregateParameter
            Get
                If _CodImpostoIBSMun_nfetp_W Is Nothing Then
                    _CodImpostoIBSMun_nfetp_W = TearOff.CodImpostoIBSMun_nfetp
                End If
                Return _CodImpostoIBSMun_nfetp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached aggregate parameter and then empties the query's own aggregate list.
        ''' Both steps are needed. If only the query were flushed, a cached property would keep
        ''' returning a parameter the query no longer holds. If only the caches were cleared, the
        ''' old parameters would stay in the query, and the next access would add a second copy.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Setting a cache field to Nothing is what sends the next read of its property back
        ' through TearOff, so every column that has a cached property needs a line in this list.
        _Empresa_nfetp_W = Nothing
        _NumNfe_nfetp_W = Nothing
        _ValTotProd_nfetp_W = Nothing
        _ValBaseIcms_nfetp_W = Nothing
        _ValIcms_nfetp_W = Nothing
        _ValBaseIcmsSub_nfetp_W = Nothing
        _ValIcmsSub_nfetp_W = Nothing
        _ValFrete_nfetp_W = Nothing
        _ValSeguro_nfetp_W = Nothing
        _ValIpi_nfetp_W = Nothing
        _SomaTotNFIcmsSub_nfetp_W = Nothing
        _IncideIcmsFrete_nfetp_W = Nothing
        _SomaTotNfFrete_nfetp_W = Nothing
        _IncideIcmsSeguro_nfetp_W = Nothing
        _SomaTotNfSeguro_nfetp_W = Nothing
        _IncideIcmsDespAcess_nfetp_W = Nothing
        _SomaTotNfDespAcess_nfetp_W = Nothing
        _ValDesconto_nfetp_W = Nothing
        _ValDespAcess_nfetp_W = Nothing
        _ValBaseIPI_nfetp_W = Nothing
        _ValBasePisCredito_nfetp_W = Nothing
        _ValPisCredito_nfetp_W = Nothing
        _ValBaseCofinsCredito_nfetp_W = Nothing
        _ValCofinsCredito_nfetp_W = Nothing
        _IncideIPIFrete_nfetp_W = Nothing
        _IncideIPISeguro_nfetp_W = Nothing
        _IncideIPIDespAcess_nfetp_W = Nothing
        _IncideIPIDesconto_nfetp_W = Nothing
        _ValBaseCBSIBS_nfetp_W = Nothing
        _ValCBS_nfetp_W = Nothing
        _ValIBSUF_nfetp_W = Nothing
        _ValIBSMunicipio_nfetp_W = Nothing
        _NumCimpCBS_nfetp_W = Nothing
        _NumCimpIBSUF_nfetp_W = Nothing
        _NumCimpIBSMun_nfetp_W = Nothing
        _CodImpostoCBS_nfetp_W = Nothing
        _CodImpostoIBSUF_nfetp_W = Nothing
        ' If a new column's cache field were left out here, its property would keep returning a
        ' parameter that the flush below has removed from the query.
        _CodImpostoIBSMun_nfetp_W = Nothing
            ' Without this flush, the aggregate parameters added through TearOff before the reset
            ' would still be part of the query.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        ''' <summary>
        ''' Each getter here builds a new AggregateParameter and adds it to the owning entity's
        ''' query on every call. Reading one of these properties twice registers the column twice.
        ''' The cached properties on AggregateClause are the ones that guard against this.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The clause is kept so that every getter reaches the query of the entity that owns
            ''' that clause. Parameters added through this object land in that query only.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' Every getter below dereferences _clause and then _clause._entity. If Nothing is
                ' passed here, construction still succeeds, but the first getter call throws.
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' No cache exists at this level: each call builds a new parameter and registers it.
            ''' </summary>
            Public ReadOnly Property Empresa_nfetp() As AggregateParameter
                Get
                    ' The first argument is the column name as a string and must match the
                    ' Parameters member passed beside it.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_nfetp", Parameters.Empresa_nfetp)
                    ' The parameter is registered before it is returned, so the caller receives an
                    ' object that has already been handed to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-and-register steps for NumNfe_nfetp.
            ''' </summary>
            Public ReadOnly Property NumNfe_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumNfe_nfetp", Parameters.NumNfe_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValTotProd_nfetp. Reading this getter twice adds two separate
            ''' parameters with the same column name to the query.
            ''' </summary>
            Public ReadOnly Property ValTotProd_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotProd_nfetp", Parameters.ValTotProd_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValBaseIcms_nfetp. The name string and the Parameters member both
            ''' refer to that column.
            ''' </summary>
            Public ReadOnly Property ValBaseIcms_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIcms_nfetp", Parameters.ValBaseIcms_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValIcms_nfetp.
            ''' </summary>
            Public ReadOnly Property ValIcms_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIcms_nfetp", Parameters.ValIcms_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValBaseIcmsSub_nfetp.
            ''' </summary>
            Public ReadOnly Property ValBaseIcmsSub_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIcmsSub_nfetp", Parameters.ValBaseIcmsSub_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValIcmsSub_nfetp.
            ''' </summary>
            Public ReadOnly Property ValIcmsSub_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIcmsSub_nfetp", Parameters.ValIcmsSub_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValFrete_nfetp.
            ''' </summary>
            Public ReadOnly Property ValFrete_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValFrete_nfetp", Parameters.ValFrete_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValSeguro_nfetp.
            ''' </summary>
            Public ReadOnly Property ValSeguro_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValSeguro_nfetp", Parameters.ValSeguro_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValIpi_nfetp.
            ''' </summary>
            Public ReadOnly Property ValIpi_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIpi_nfetp", Parameters.ValIpi_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for SomaTotNFIcmsSub_nfetp. The string literal and the Parameters member
            ''' must keep the same spelling and case.
            ''' </summary>
            Public ReadOnly Property SomaTotNFIcmsSub_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SomaTotNFIcmsSub_nfetp", Parameters.SomaTotNFIcmsSub_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for IncideIcmsFrete_nfetp.
            ''' </summary>
            Public ReadOnly Property IncideIcmsFrete_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIcmsFrete_nfetp", Parameters.IncideIcmsFrete_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for SomaTotNfFrete_nfetp.
            ''' </summary>
            Public ReadOnly Property SomaTotNfFrete_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SomaTotNfFrete_nfetp", Parameters.SomaTotNfFrete_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for IncideIcmsSeguro_nfetp.
            ''' </summary>
            Public ReadOnly Property IncideIcmsSeguro_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIcmsSeguro_nfetp", Parameters.IncideIcmsSeguro_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for SomaTotNfSeguro_nfetp.
            ''' </summary>
            Public ReadOnly Property SomaTotNfSeguro_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SomaTotNfSeguro_nfetp", Parameters.SomaTotNfSeguro_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for IncideIcmsDespAcess_nfetp.
            ''' </summary>
            Public ReadOnly Property IncideIcmsDespAcess_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIcmsDespAcess_nfetp", Parameters.IncideIcmsDespAcess_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for SomaTotNfDespAcess_nfetp.
            ''' </summary>
            Public ReadOnly Property SomaTotNfDespAcess_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SomaTotNfDespAcess_nfetp", Parameters.SomaTotNfDespAcess_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValDesconto_nfetp.
            ''' </summary>
            Public ReadOnly Property ValDesconto_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDesconto_nfetp", Parameters.ValDesconto_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValDespAcess_nfetp.
            ''' </summary>
            Public ReadOnly Property ValDespAcess_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDespAcess_nfetp", Parameters.ValDespAcess_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValBaseIPI_nfetp.
            ''' </summary>
            Public ReadOnly Property ValBaseIPI_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIPI_nfetp", Parameters.ValBaseIPI_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValBasePisCredito_nfetp.
            ''' </summary>
            Public ReadOnly Property ValBasePisCredito_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBasePisCredito_nfetp", Parameters.ValBasePisCredito_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValPisCredito_nfetp.
            ''' </summary>
            Public ReadOnly Property ValPisCredito_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValPisCredito_nfetp", Parameters.ValPisCredito_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValBaseCofinsCredito_nfetp.
            ''' </summary>
            Public ReadOnly Property ValBaseCofinsCredito_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCofinsCredito_nfetp", Parameters.ValBaseCofinsCredito_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValCofinsCredito_nfetp.
            ''' </summary>
            Public ReadOnly Property ValCofinsCredito_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCofinsCredito_nfetp", Parameters.ValCofinsCredito_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for IncideIPIFrete_nfetp.
            ''' </summary>
            Public ReadOnly Property IncideIPIFrete_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIPIFrete_nfetp", Parameters.IncideIPIFrete_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for IncideIPISeguro_nfetp.
            ''' </summary>
            Public ReadOnly Property IncideIPISeguro_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIPISeguro_nfetp", Parameters.IncideIPISeguro_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Called by the cached AggregateClause property of the same name on its first read
            ''' after construction or reset.
            ''' </summary>
            Public ReadOnly Property IncideIPIDespAcess_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIPIDespAcess_nfetp", Parameters.IncideIPIDespAcess_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Called by the cached IncideIPIDesconto_nfetp property, so this getter normally runs
            ''' once between resets.
            ''' </summary>
            Public ReadOnly Property IncideIPIDesconto_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIPIDesconto_nfetp", Parameters.IncideIPIDesconto_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reached from the cached ValBaseCBSIBS_nfetp property on a cache miss.
            ''' </summary>
            Public ReadOnly Property ValBaseCBSIBS_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCBSIBS_nfetp", Parameters.ValBaseCBSIBS_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reached from the cached ValCBS_nfetp property on a cache miss.
            ''' </summary>
            Public ReadOnly Property ValCBS_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCBS_nfetp", Parameters.ValCBS_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reached from the cached ValIBSUF_nfetp property on a cache miss.
            ''' </summary>
            Public ReadOnly Property ValIBSUF_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIBSUF_nfetp", Parameters.ValIBSUF_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reached from the cached ValIBSMunicipio_nfetp property on a cache miss.
            ''' </summary>
            Public ReadOnly Property ValIBSMunicipio_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIBSMunicipio_nfetp", Parameters.ValIBSMunicipio_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reached from the cached NumCimpCBS_nfetp property on a cache miss.
            ''' </summary>
            Public ReadOnly Property NumCimpCBS_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpCBS_nfetp", Parameters.NumCimpCBS_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reached from the cached NumCimpIBSUF_nfetp property on a cache miss.
            ''' </summary>
            Public ReadOnly Property NumCimpIBSUF_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpIBSUF_nfetp", Parameters.NumCimpIBSUF_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reached from the cached NumCimpIBSMun_nfetp property on a cache miss.
            ''' </summary>
            Public ReadOnly Property NumCimpIBSMun_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpIBSMun_nfetp", Parameters.NumCimpIBSMun_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reached from the cached CodImpostoCBS_nfetp property on a cache miss.
            ''' </summary>
            Public ReadOnly Property CodImpostoCBS_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoCBS_nfetp", Parameters.CodImpostoCBS_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reached from the cached CodImpostoIBSUF_nfetp property on a cache miss.
            ''' </summary>
            Public ReadOnly Property CodImpostoIBSUF_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoIBSUF_nfetp", Parameters.CodImpostoIBSUF_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reached from the cached CodImpostoIBSMun_nfetp property on a cache miss.
            ''' </summary>
            Public ReadOnly Property CodImpostoIBSMun_nfetp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoIBSMun_nfetp", Parameters.CodImpostoIBSMun_nfetp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is set once in the constructor and never replaced, so this object stays tied to
            ''' a single clause.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

    End Class
#End Region

#Region "JoinClause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public class JoinClause
        ''' <summary>
        ''' Every member of this class works through the join parameter passed in here. A clause is
        ''' bound to one join parameter for its whole life.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' TearOff, AddResultColumn, ClearResultColumn, ClearJoinConditions and
            ' AddJoinCondition all read this field. If Nothing is passed here, each of them throws
            ' on first use rather than here.
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' Creates one TearOffJoinParameter per JoinClause on first use, bound to this clause's
        ''' join parameter. Every later call returns that same object.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off is built lazily and receives whatever join parameter this clause
                ' holds at that moment.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                ' ClearJoinConditions does not reset _tearOff, so the same tear-off object serves
                ' before and after a clear.
                return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set. The column name is passed to the
        ''' join parameter as given.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Result columns are kept apart from join conditions: adding one here creates no
            ' JoinCondition and fills no cache field.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column taken from the joined table. It does not touch the join
        ''' conditions.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The per-column JoinCondition caches are left as they are here, because only result
            ' columns are removed.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties all join conditions on this join parameter. After this, AddJoinCondition builds
        ''' new conditions for keys it has already seen.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The keyed collection is emptied first and the caches next. If the caches were kept,
            ' a property read would return a condition that is no longer in JoinConditions.
            Me._joinparameter.JoinConditions.Clear()
            ' Setting each cache to Nothing makes the next property read go back through TearOff
            ' instead of returning a removed condition.
            Me._Empresa_nfetp_J = Nothing
            Me._NumNfe_nfetp_J = Nothing
            Me._ValTotProd_nfetp_J = Nothing
            Me._ValBaseIcms_nfetp_J = Nothing
            Me._ValIcms_nfetp_J = Nothing
            Me._ValBaseIcmsSub_nfetp_J = Nothing
            Me._ValIcmsSub_nfetp_J = Nothing
            Me._ValFrete_nfetp_J = Nothing
            Me._ValSeguro_nfetp_J = Nothing
            Me._ValIpi_nfetp_J = Nothing
            Me._SomaTotNFIcmsSub_nfetp_J = Nothing
            Me._IncideIcmsFrete_nfetp_J = Nothing
            Me._SomaTotNfFrete_nfetp_J = Nothing
            Me._IncideIcmsSeguro_nfetp_J = Nothing
            Me._SomaTotNfSeguro_nfetp_J = Nothing
            Me._IncideIcmsDespAcess_nfetp_J = Nothing
            Me._SomaTotNfDespAcess_nfetp_J = Nothing
            Me._ValDesconto_nfetp_J = Nothing
            Me._ValDespAcess_nfetp_J = Nothing
            Me._ValBaseIPI_nfetp_J = Nothing
            Me._ValBasePisCredito_nfetp_J = Nothing
            Me._ValPisCredito_nfetp_J = Nothing
            Me._ValBaseCofinsCredito_nfetp_J = Nothing
            Me._ValCofinsCredito_nfetp_J = Nothing
            Me._IncideIPIFrete_nfetp_J = Nothing
            Me._IncideIPISeguro_nfetp_J = Nothing
            Me._IncideIPIDespAcess_nfetp_J = Nothing
            Me._IncideIPIDesconto_nfetp_J = Nothing
            Me._ValBaseCBSIBS_nfetp_J = Nothing
            Me._ValCBS_nfetp_J = Nothing
            Me._ValIBSUF_nfetp_J = Nothing
            Me._ValIBSMunicipio_nfetp_J = Nothing
            Me._NumCimpCBS_nfetp_J = Nothing
            Me._NumCimpIBSUF_nfetp_J = Nothing
            Me._NumCimpIBSMun_nfetp_J = Nothing
            Me._CodImpostoCBS_nfetp_J = Nothing
            Me._CodImpostoIBSUF_nfetp_J = Nothing
            ' A new column's cache field must be cleared here too; otherwise its property would
            ' outlive a clear with a stale condition.
            Me._CodImpostoIBSMun_nfetp_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates the join condition for one column on this join. The condition is keyed
        ''' by its column reference, so asking twice for the same column returns the same
        ''' JoinCondition and does not add a second one.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause,ColumnParameter As Parameter,Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) AS JoinCondition
            ' Ends up holding either the stored condition or a newly created one; both paths
            ' assign it before the return.
            Dim RetVal as JoinCondition
            Dim ParamColumnName As String

            ' With no source clause, the key is the bare column name. With a source clause, the
            ' key is qualified by that clause's alias. So the same column from the base table and
            ' from a joined table give two separate conditions.
            If(FromJoinClause Is Nothing) Then
                ' The bare key has no brackets. For example, @Empresa_nfetp becomes Empresa_nfetp,
                ' which can never equal a bracketed key such as [T1].[Empresa_nfetp]. Replace
                ' removes every "@" in the name, not only a leading one.
                ParamColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Builds alias and column with "].[" between them, then the next line wraps the
                ' result in outer brackets. For example, alias T1 and parameter name
                ' @Empresa_nfetp give [T1].[Empresa_nfetp]. The "@" is removed from the name in
                ' both branches.
                ParamColumnName = FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "")
                ' Only the alias-qualified key gets outer brackets, so the two branches cannot
                ' produce the same string for one column.
                ParamColumnName = "[" & ParamColumnName & "]"
            End If

            ' This lookup uses the same key that the new condition is built with below, so the
            ' check and the insert stay in step.
            If Me._joinparameter.JoinConditions.ContainsKey(ParamColumnName) Then
                ' On a hit, the stored condition is returned unchanged and the Operand argument is
                ' not used, so asking again with a different operand keeps the first one.
                RetVal = Me._joinparameter.JoinConditions.Item(ParamColumnName)
            Else
                ' A new condition is built with the given operand and an empty value. The column
                ' parameter and the key built above are stored with it.
                RetVal = new JoinCondition(ParamColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registering through the join parameter puts the condition into JoinConditions,
                ' so a later call with the same key takes the lookup branch above.
                Me._joinparameter.AddJoinCondition(RetVal)
            End If

            ' The returned condition is the instance stored in the join parameter, whether it was
            ' just created or already there.
            return RetVal
        End Function

        ''' <summary>
        ''' Holds the join parameter that every member of this clause reads and writes through.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Stays Nothing until TearOff is first read, and then holds that one tear-off.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Nothing means this column has not been read since construction or since the last
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Empresa_nfetp_J As JoinCondition = Nothing
        ''' <summary>
        ''' Caches the condition for this column on first read. Later reads return the same instance
        ''' instead of going back through TearOff.
        ''' </summary>
        Public ReadOnly Property Empresa_nfetp As JoinCondition
            Get
                ' Only the first read after construction or a clear reaches TearOff. Each later
                ' read returns the cached condition without touching the tear-off.
                If _Empresa_nfetp_J Is Nothing Then
                    _Empresa_nfetp_J = TearOff.Empresa_nfetp
                End If
                Return _Empresa_nfetp_J
            End Get
        End Property
        ''' <summary>
        ''' Cache for NumNfe_nfetp, with the same lifetime rules as the Empresa_nfetp field above.
        ''' </summary>
        Private _NumNfe_nfetp_J As JoinCondition = Nothing
        ''' <summary>
        ''' Same caching as Empresa_nfetp: the first read fills _NumNfe_nfetp_J from TearOff and
        ''' later reads reuse it.
        ''' </summary>
        Public ReadOnly Property NumNfe_nfetp As JoinCondition
            Get
                ' Refilled only after ClearJoinConditions sets _NumNfe_nfetp_J back to Nothing.
                If _NumNfe_nfetp_J Is Nothing Then
                    _NumNfe_nfetp_J = TearOff.NumNfe_nfetp
                End If
                Return _NumNfe_nfetp_J
            End Get
        End Property
        ''' <summary>
        ''' Per-column cache fields follow here. Each starts at Nothing and is set back to Nothing
        ''' by ClearJoinConditions.
        ''' </summary>
        Private _ValTotProd_nfetp_J As JoinCondition = Nothing
        Private _ValBaseIcms_nfetp_J As JoinCondition = Nothing
        Private _ValIcms_nfetp_J As JoinCondition = Nothing
        Private _ValBaseIcmsSub_nfetp_J As JoinCondition = Nothing
        Private _ValIcmsSub_nfetp_J As JoinCondition = Nothing
        Private _ValFrete_nfetp_J As JoinCondition = Nothing
        Private _ValSeguro_nfetp_J As JoinCondition = Nothing
        Private _ValIpi_nfetp_J As JoinCondition = Nothing
        Private _SomaTotNFIcmsSub_nfetp_J As JoinCondition = Nothing
        Private _IncideIcmsFrete_nfetp_J As JoinCondition = Nothing
        Private _SomaTotNfFrete_nfetp_J As JoinCondition = Nothing
        Private _IncideIcmsSeguro_nfetp_J As JoinCondition = Nothing
        Private _SomaTotNfSeguro_nfetp_J As JoinCondition = Nothing
        Private _IncideIcmsDespAcess_nfetp_J As JoinCondition = Nothing
        Private _SomaTotNfDespAcess_nfetp_J As JoinCondition = Nothing
        Private _ValDesconto_nfetp_J As JoinCondition = Nothing
        Private _ValDespAcess_nfetp_J As JoinCondition = Nothing
        Private _ValBaseIPI_nfetp_J As JoinCondition = Nothing
        Private _ValBasePisCredito_nfetp_J As JoinCondition = Nothing
        Private _ValPisCredito_nfetp_J As JoinCondition = Nothing
        Private _ValBaseCofinsCredito_nfetp_J As JoinCondition = Nothing
        Private _ValCofinsCredito_nfetp_J As JoinCondition = Nothing
        Private _IncideIPIFrete_nfetp_J As JoinCondition = Nothing
        Private _IncideIPISeguro_nfetp_J As JoinCondition = Nothing
        Private _IncideIPIDespAcess_nfetp_J As JoinCondition = Nothing
        Private _IncideIPIDesconto_nfetp_J As JoinCondition = Nothing
        ''' <summary>
        ''' The CBS and IBS cache fields follow the same rules as the ones above and appear in the
        ''' same order in ClearJoinConditions.
        ''' </summary>
        Private _ValBaseCBSIBS_nfetp_J As JoinCondition = Nothing
        Private _ValCBS_nfetp_J As JoinCondition = Nothing
        Private _ValIBSUF_nfetp_J As JoinCondition = Nothing
        Private _ValIBSMunicipio_nfetp_J As JoinCondition = Nothing
        Private _NumCimpCBS_nfetp_J As JoinCondition = Nothing
        Private _NumCimpIBSUF_nfetp_J As JoinCondition = Nothing
        Private _NumCimpIBSMun_nfetp_J As JoinCondition = Nothing
        Private _CodImpostoCBS_nfetp_J As JoinCondition = Nothing
        Private _CodImpostoIBSUF_nfetp_J As JoinCondition = Nothing
        ''' <summary>
        ''' Last cache field. A column added to this entity needs a field here, a line in
        ''' ClearJoinConditions and a matching cached property.
        ''' </summary>
        Private _CodImpostoIBSMun_nfetp_J As JoinCondition = Nothing

    End Class    
#End Region	

End Class
