' Builds equality filters for the _MapaProjeto entity's query and exposes the field descriptors
' for the same columns. WhereClause is created over a BusinessEntity and hands out one
' WhereParameter per column. The first read of a column's property goes through the lazily built
' TearOffWhereParameter, which creates the parameter and registers it on the entity's Query
' against its QuerySource. The WhereClause caches that parameter, so later reads reuse it instead
' of registering another one. WhereClauseReset clears every cached parameter and flushes the
' query's registered parameters, so the next read starts a fresh filter.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _MapaProjeto
    Inherits SqlClientEntity

    Partial Private Class MyFields

        ''' <summary>
        ''' Plain pass-through accessor over its backing Field. There is no validation or change
        ''' tracking, so assigning Nothing is stored as-is and returned by the next Get.
        ''' </summary>
        Public Property ManterVendaDistratada_mpprj() As Field
            Get
                Return _ManterVendaDistratada_mpprj
            End Get
            Set(ByVal value As Field)
                _ManterVendaDistratada_mpprj = value
            End Set
        End Property

        ''' <summary>
        ''' Same pass-through pattern as the property above. Get returns whatever Field was last
        ''' assigned, with no copy or lazy creation.
        ''' </summary>
        Public Property ConsiderarCurvaDeObra_mpprj() As Field
            Get
                Return _ConsiderarCurvaDeObra_mpprj
            End Get
            Set(ByVal value As Field)
                _ConsiderarCurvaDeObra_mpprj = value
            End Set
        End Property

        ''' <summary>
        ''' Pass-through accessor. Reading it never registers anything on the query; only the
        ''' WhereClause side does that.
        ''' </summary>
        Public Property AjustarOrcamentoPOC_mpprj() As Field
            Get
                Return _AjustarOrcamentoPOC_mpprj
            End Get
            Set(ByVal value As Field)
                _AjustarOrcamentoPOC_mpprj = value
            End Set
        End Property

        ''' <summary>
        ''' Pass-through accessor. It is separate from the WhereClause property of the same name,
        ''' which returns a WhereParameter rather than a Field.
        ''' </summary>
        Public Property DescrAjusteOrcamentoPOC_mpprj() As Field
            Get
                Return _DescrAjusteOrcamentoPOC_mpprj
            End Get
            Set(ByVal value As Field)
                _DescrAjusteOrcamentoPOC_mpprj = value
            End Set
        End Property

        ''' <summary>
        ''' Pass-through accessor with no range check on the Field it holds.
        ''' </summary>
        Public Property ValLimiteMajoracao_mpprj() As Field
            Get
                Return _ValLimiteMajoracao_mpprj
            End Get
            Set(ByVal value As Field)
                _ValLimiteMajoracao_mpprj = value
            End Set
        End Property

        ''' <summary>
        ''' Pass-through accessor. It is the last Field in this part of MyFields and is paired with
        ''' the PorcMajoracao_mpprj condition in WhereClause.
        ''' </summary>
        Public Property PorcMajoracao_mpprj() As Field
            Get
                Return _PorcMajoracao_mpprj
            End Get
            Set(ByVal value As Field)
                _PorcMajoracao_mpprj = value
            End Set
        End Property
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning WhereClause so each getter can reach the clause's private _entity.
            ''' A nested class may read the outer class's private members, which is why no entity is
            ''' passed here directly.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Reading this property is not free. Every read creates a new parameter and registers
            ''' it, so reading it twice adds two Num_mpprj conditions to the query. The cached
            ''' WhereClause.Num_mpprj exists to avoid this.
            ''' </summary>
            Public ReadOnly Property Num_mpprj() As WhereParameter
                Get
                    ' Pairs the literal column name with the matching Parameters entry and the
                    ' Equal operand. The string must match the property name exactly, because it
                    ' is the only link between this condition and the column.
                    Dim where As WhereParameter = New WhereParameter("Num_mpprj", Parameters.Num_mpprj, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, against the entity's current
                    ' QuerySource. Even a debugger watch that evaluates this property adds another
                    ' condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Hands back the same instance that was just registered. A caller who keeps it
                    ' holds the object now sitting in the query's parameter list.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same create-and-register-on-every-read behaviour as Num_mpprj, using the column name
            ''' "Empresa_mpprj" and an equality comparison.
            ''' </summary>
            Public ReadOnly Property Empresa_mpprj() As WhereParameter
                Get
                    ' Column name and Parameters entry must stay in step. If this string is
                    ' renamed without the Parameters entry, the condition and its parameter no
                    ' longer describe the same column.
                    Dim where As WhereParameter = New WhereParameter("Empresa_mpprj", Parameters.Empresa_mpprj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Creates and registers a new equality condition on "Descr_mpprj" on each read.
            ''' Callers wanting a single condition should use WhereClause.Descr_mpprj.
            ''' </summary>
            Public ReadOnly Property Descr_mpprj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Descr_mpprj", Parameters.Descr_mpprj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "DataCad_mpprj". Because each read adds a condition, reading it
            ''' twice yields two equality conditions on that column.
            ''' </summary>
            Public ReadOnly Property DataCad_mpprj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_mpprj", Parameters.DataCad_mpprj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same create-and-register pattern for "UsrCad_mpprj", the last tear-off property in
            ''' this part.
            ''' </summary>
            Public ReadOnly Property UsrCad_mpprj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_mpprj", Parameters.UsrCad_mpprj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and never reassigned. Every getter above dereferences
            ''' it, so a TearOffWhereParameter built with Nothing fails on its first property read.
            ''' </summary>
            Private _clause As WhereClause

        End Class
#End Region

        ''' <summary>
        ''' Binds the clause to one entity. All registration and flushing goes through
        ''' _entity.Query, so passing Nothing only surfaces as a NullReferenceException on the first
        ''' property read or reset.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily builds a single TearOffWhereParameter for this clause and reuses it afterwards.
        ''' The caching of individual conditions is done by the column properties below, not here,
        ''' so reading TearOff.X directly still registers a new condition every time.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The first access creates the tear-off with Me as its clause. Later accesses
                ' return the same object, and WhereClauseReset does not clear it because it holds
                ' no per-query state.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The cached form of the condition. On the first read since construction or reset, the
        ''' cache is Nothing, so TearOff.Num_mpprj creates and registers the parameter and it is
        ''' stored. For example, three reads register one condition and return the same object three
        ''' times. Reading TearOff.Num_mpprj three times would register three.
        ''' </summary>
        Public ReadOnly Property Num_mpprj() As WhereParameter
            Get
                If _Num_mpprj_W Is Nothing Then
                    _Num_mpprj_W = TearOff.Num_mpprj
                End If
                Return _Num_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache as Num_mpprj. The first read registers one equality condition on
        ''' "Empresa_mpprj" and later reads return it unchanged until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_mpprj() As WhereParameter
            Get
                If _Empresa_mpprj_W Is Nothing Then
                    _Empresa_mpprj_W = TearOff.Empresa_mpprj
                End If
                Return _Empresa_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for Descr_mpprj, registered once on the first read since the last
        ''' reset.
        ''' </summary>
        Public ReadOnly Property Descr_mpprj() As WhereParameter
            Get
                If _Descr_mpprj_W Is Nothing Then
                    _Descr_mpprj_W = TearOff.Descr_mpprj
                End If
                Return _Descr_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for DataCad_mpprj. Its field starts as Nothing, so construction alone
        ''' never touches the query.
        ''' </summary>
        Public ReadOnly Property DataCad_mpprj() As WhereParameter
            Get
                If _DataCad_mpprj_W Is Nothing Then
                    _DataCad_mpprj_W = TearOff.DataCad_mpprj
                End If
                Return _DataCad_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for UsrCad_mpprj, delegating its single registration to the tear-off
        ''' getter.
        ''' </summary>
        Public ReadOnly Property UsrCad_mpprj() As WhereParameter
            Get
                If _UsrCad_mpprj_W Is Nothing Then
                    _UsrCad_mpprj_W = TearOff.UsrCad_mpprj
                End If
                Return _UsrCad_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition following the same pattern. The registration itself happens in
        ''' TearOff.Anexos_mpprj on the first read only.
        ''' </summary>
        Public ReadOnly Property Anexos_mpprj() As WhereParameter
            Get
                If _Anexos_mpprj_W Is Nothing Then
                    _Anexos_mpprj_W = TearOff.Anexos_mpprj
                End If
                Return _Anexos_mpprj_W
            End Get
        End Property

        Public ReadOnly Property CorrigirCustoOrcado_mpprj() As WhereParameter
            Get
                If _CorrigirCustoOrcado_mpprj_W Is Nothing Then
                    _CorrigirCustoOrcado_mpprj_W = TearOff.CorrigirCustoOrcado_mpprj
                End If
                Return _CorrigirCustoOrcado_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy-cache pattern. It stays registered in the query until WhereClauseReset flushes
        ''' the parameters and clears this cache.
        ''' </summary>
        Public ReadOnly Property CodIdx_mpprj() As WhereParameter
            Get
                If _CodIdx_mpprj_W Is Nothing Then
                    _CodIdx_mpprj_W = TearOff.CodIdx_mpprj
                End If
                Return _CodIdx_mpprj_W
            End Get
        End Property

        Public ReadOnly Property RetroagirIdx_mpprj() As WhereParameter
            Get
                If _RetroagirIdx_mpprj_W Is Nothing Then
                    _RetroagirIdx_mpprj_W = TearOff.RetroagirIdx_mpprj
                End If
                Return _RetroagirIdx_mpprj_W
            End Get
        End Property

        Public ReadOnly Property PorcProvManutencao_mpprj() As WhereParameter
            Get
                If _PorcProvManutencao_mpprj_W Is Nothing Then
                    _PorcProvManutencao_mpprj_W = TearOff.PorcProvManutencao_mpprj
                End If
                Return _PorcProvManutencao_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' The cache is per WhereClause instance. Two clauses over the same entity would each
        ''' register their own condition, because both write to the one shared entity Query.
        ''' </summary>
        Public ReadOnly Property PorcBaseIRPJ_mpprj() As WhereParameter
            Get
                If _PorcBaseIRPJ_mpprj_W Is Nothing Then
                    _PorcBaseIRPJ_mpprj_W = TearOff.PorcBaseIRPJ_mpprj
                End If
                Return _PorcBaseIRPJ_mpprj_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCSLL_mpprj() As WhereParameter
            Get
                If _PorcBaseCSLL_mpprj_W Is Nothing Then
                    _PorcBaseCSLL_mpprj_W = TearOff.PorcBaseCSLL_mpprj
                End If
                Return _PorcBaseCSLL_mpprj_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqIRPJ_mpprj() As WhereParameter
            Get
                If _PorcAliqIRPJ_mpprj_W Is Nothing Then
                    _PorcAliqIRPJ_mpprj_W = TearOff.PorcAliqIRPJ_mpprj
                End If
                Return _PorcAliqIRPJ_mpprj_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqCSLL_mpprj() As WhereParameter
            Get
                If _PorcAliqCSLL_mpprj_W Is Nothing Then
                    _PorcAliqCSLL_mpprj_W = TearOff.PorcAliqCSLL_mpprj
                End If
                Return _PorcAliqCSLL_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern. The cached reference does not mark the condition as used or unused;
        ''' the registration on first read is what puts it in the query.
        ''' </summary>
        Public ReadOnly Property PorcAliqPIS_mpprj() As WhereParameter
            Get
                If _PorcAliqPIS_mpprj_W Is Nothing Then
                    _PorcAliqPIS_mpprj_W = TearOff.PorcAliqPIS_mpprj
                End If
                Return _PorcAliqPIS_mpprj_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqCOFINS_mpprj() As WhereParameter
            Get
                If _PorcAliqCOFINS_mpprj_W Is Nothing Then
                    _PorcAliqCOFINS_mpprj_W = TearOff.PorcAliqCOFINS_mpprj
                End If
                Return _PorcAliqCOFINS_mpprj_W
            End Get
        End Property

        Public ReadOnly Property ValLimiteAdicIRPJ_mpprj() As WhereParameter
            Get
                If _ValLimiteAdicIRPJ_mpprj_W Is Nothing Then
                    _ValLimiteAdicIRPJ_mpprj_W = TearOff.ValLimiteAdicIRPJ_mpprj
                End If
                Return _ValLimiteAdicIRPJ_mpprj_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqAdicIRPJ_mpprj() As WhereParameter
            Get
                If _PorcAliqAdicIRPJ_mpprj_W Is Nothing Then
                    _PorcAliqAdicIRPJ_mpprj_W = TearOff.PorcAliqAdicIRPJ_mpprj
                End If
                Return _PorcAliqAdicIRPJ_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition created through the tear-off on the first read and reused after that.
        ''' </summary>
        Public ReadOnly Property ObraFiscal_mpprj() As WhereParameter
            Get
                If _ObraFiscal_mpprj_W Is Nothing Then
                    _ObraFiscal_mpprj_W = TearOff.ObraFiscal_mpprj
                End If
                Return _ObraFiscal_mpprj_W
            End Get
        End Property

        Public ReadOnly Property CalculoAVPpeloPOC_mpprj() As WhereParameter
            Get
                If _CalculoAVPpeloPOC_mpprj_W Is Nothing Then
                    _CalculoAVPpeloPOC_mpprj_W = TearOff.CalculoAVPpeloPOC_mpprj
                End If
                Return _CalculoAVPpeloPOC_mpprj_W
            End Get
        End Property

        Public ReadOnly Property UsarControleFinanceiro_mpprj() As WhereParameter
            Get
                If _UsarControleFinanceiro_mpprj_W Is Nothing Then
                    _UsarControleFinanceiro_mpprj_W = TearOff.UsarControleFinanceiro_mpprj
                End If
                Return _UsarControleFinanceiro_mpprj_W
            End Get
        End Property

        Public ReadOnly Property TerrenoNaDataDeLancamento_mpprj() As WhereParameter
            Get
                If _TerrenoNaDataDeLancamento_mpprj_W Is Nothing Then
                    _TerrenoNaDataDeLancamento_mpprj_W = TearOff.TerrenoNaDataDeLancamento_mpprj
                End If
                Return _TerrenoNaDataDeLancamento_mpprj_W
            End Get
        End Property

        Public ReadOnly Property TipoProvisaoMntCustoIncorrido_mpprj() As WhereParameter
            Get
                If _TipoProvisaoMntCustoIncorrido_mpprj_W Is Nothing Then
                    _TipoProvisaoMntCustoIncorrido_mpprj_W = TearOff.TipoProvisaoMntCustoIncorrido_mpprj
                End If
                Return _TipoProvisaoMntCustoIncorrido_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy-cache pattern on one of the longest column names. Its backing field must also
        ''' appear in WhereClauseReset, or a reset would leave it pointing at a flushed parameter.
        ''' </summary>
        Public ReadOnly Property ProcessoNaoProvisionadoPelaDataPgto_mpprj() As WhereParameter
            Get
                If _ProcessoNaoProvisionadoPelaDataPgto_mpprj_W Is Nothing Then
                    _ProcessoNaoProvisionadoPelaDataPgto_mpprj_W = TearOff.ProcessoNaoProvisionadoPelaDataPgto_mpprj
                End If
                Return _ProcessoNaoProvisionadoPelaDataPgto_mpprj_W
            End Get
        End Property

        Public ReadOnly Property DataDeposito_mpprj() As WhereParameter
            Get
                If _DataDeposito_mpprj_W Is Nothing Then
                    _DataDeposito_mpprj_W = TearOff.DataDeposito_mpprj
                End If
                Return _DataDeposito_mpprj_W
            End Get
        End Property

        Public ReadOnly Property TerrenoNoCalculoManutencao_mpprj() As WhereParameter
            Get
                If _TerrenoNoCalculoManutencao_mpprj_W Is Nothing Then
                    _TerrenoNoCalculoManutencao_mpprj_W = TearOff.TerrenoNoCalculoManutencao_mpprj
                End If
                Return _TerrenoNoCalculoManutencao_mpprj_W
            End Get
        End Property

        Public ReadOnly Property ConsiderarCapDescAcres_mpprj() As WhereParameter
            Get
                If _ConsiderarCapDescAcres_mpprj_W Is Nothing Then
                    _ConsiderarCapDescAcres_mpprj_W = TearOff.ConsiderarCapDescAcres_mpprj
                End If
                Return _ConsiderarCapDescAcres_mpprj_W
            End Get
        End Property

        Public ReadOnly Property ConsiderarPermutaBaseImposto_mpprj() As WhereParameter
            Get
                If _ConsiderarPermutaBaseImposto_mpprj_W Is Nothing Then
                    _ConsiderarPermutaBaseImposto_mpprj_W = TearOff.ConsiderarPermutaBaseImposto_mpprj
                End If
                Return _ConsiderarPermutaBaseImposto_mpprj_W
            End Get
        End Property

        Public ReadOnly Property UtilizarConfigRETVenda_mpprj() As WhereParameter
            Get
                If _UtilizarConfigRETVenda_mpprj_W Is Nothing Then
                    _UtilizarConfigRETVenda_mpprj_W = TearOff.UtilizarConfigRETVenda_mpprj
                End If
                Return _UtilizarConfigRETVenda_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition. Like the others, it registers once between resets.
        ''' </summary>
        Public ReadOnly Property NumRet_mpprj() As WhereParameter
            Get
                If _NumRet_mpprj_W Is Nothing Then
                    _NumRet_mpprj_W = TearOff.NumRet_mpprj
                End If
                Return _NumRet_mpprj_W
            End Get
        End Property

        Public ReadOnly Property NaoConsiderarUnidadeFracaoIdealZerada_mpprj() As WhereParameter
            Get
                If _NaoConsiderarUnidadeFracaoIdealZerada_mpprj_W Is Nothing Then
                    _NaoConsiderarUnidadeFracaoIdealZerada_mpprj_W = TearOff.NaoConsiderarUnidadeFracaoIdealZerada_mpprj
                End If
                Return _NaoConsiderarUnidadeFracaoIdealZerada_mpprj_W
            End Get
        End Property

        Public ReadOnly Property AvpAteHabite_mpprj() As WhereParameter
            Get
                If _AvpAteHabite_mpprj_W Is Nothing Then
                    _AvpAteHabite_mpprj_W = TearOff.AvpAteHabite_mpprj
                End If
                Return _AvpAteHabite_mpprj_W
            End Get
        End Property

        Public ReadOnly Property AvpTipoDesc_mpprj() As WhereParameter
            Get
                If _AvpTipoDesc_mpprj_W Is Nothing Then
                    _AvpTipoDesc_mpprj_W = TearOff.AvpTipoDesc_mpprj
                End If
                Return _AvpTipoDesc_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition following the shared pattern.
        ''' </summary>
        Public ReadOnly Property ValAvpTaxaDesc_mpprj() As WhereParameter
            Get
                If _ValAvpTaxaDesc_mpprj_W Is Nothing Then
                    _ValAvpTaxaDesc_mpprj_W = TearOff.ValAvpTaxaDesc_mpprj
                End If
                Return _ValAvpTaxaDesc_mpprj_W
            End Get
        End Property

        Public ReadOnly Property ConsiderarConfigReceitaApuracao_mpprj() As WhereParameter
            Get
                If _ConsiderarConfigReceitaApuracao_mpprj_W Is Nothing Then
                    _ConsiderarConfigReceitaApuracao_mpprj_W = TearOff.ConsiderarConfigReceitaApuracao_mpprj
                End If
                Return _ConsiderarConfigReceitaApuracao_mpprj_W
            End Get
        End Property

        Public ReadOnly Property TipoReconhecimentoReceita_mpprj() As WhereParameter
            Get
                If _TipoReconhecimentoReceita_mpprj_W Is Nothing Then
                    _TipoReconhecimentoReceita_mpprj_W = TearOff.TipoReconhecimentoReceita_mpprj
                End If
                Return _TipoReconhecimentoReceita_mpprj_W
            End Get
        End Property

        Public ReadOnly Property TipoRegraCurtoLongoPrazo_mpprj() As WhereParameter
            Get
                If _TipoRegraCurtoLongoPrazo_mpprj_W Is Nothing Then
                    _TipoRegraCurtoLongoPrazo_mpprj_W = TearOff.TipoRegraCurtoLongoPrazo_mpprj
                End If
                Return _TipoRegraCurtoLongoPrazo_mpprj_W
            End Get
        End Property

        Public ReadOnly Property UsaObraFiscalProcessoPgto_mpprj() As WhereParameter
            Get
                If _UsaObraFiscalProcessoPgto_mpprj_W Is Nothing Then
                    _UsaObraFiscalProcessoPgto_mpprj_W = TearOff.UsaObraFiscalProcessoPgto_mpprj
                End If
                Return _UsaObraFiscalProcessoPgto_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached WhereClause counterpart of the MyFields property of the same name. It returns a
        ''' WhereParameter registered on the query, not the Field descriptor.
        ''' </summary>
        Public ReadOnly Property ManterVendaDistratada_mpprj() As WhereParameter
            Get
                If _ManterVendaDistratada_mpprj_W Is Nothing Then
                    _ManterVendaDistratada_mpprj_W = TearOff.ManterVendaDistratada_mpprj
                End If
                Return _ManterVendaDistratada_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition that pairs with ConsiderarCurvaDeObra_mpprj in MyFields.
        ''' </summary>
        Public ReadOnly Property ConsiderarCurvaDeObra_mpprj() As WhereParameter
            Get
                If _ConsiderarCurvaDeObra_mpprj_W Is Nothing Then
                    _ConsiderarCurvaDeObra_mpprj_W = TearOff.ConsiderarCurvaDeObra_mpprj
                End If
                Return _ConsiderarCurvaDeObra_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition that pairs with AjustarOrcamentoPOC_mpprj in MyFields.
        ''' </summary>
        Public ReadOnly Property AjustarOrcamentoPOC_mpprj() As WhereParameter
            Get
                If _AjustarOrcamentoPOC_mpprj_W Is Nothing Then
                    _AjustarOrcamentoPOC_mpprj_W = TearOff.AjustarOrcamentoPOC_mpprj
                End If
                Return _AjustarOrcamentoPOC_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition that pairs with DescrAjusteOrcamentoPOC_mpprj in MyFields.
        ''' </summary>
        Public ReadOnly Property DescrAjusteOrcamentoPOC_mpprj() As WhereParameter
            Get
                If _DescrAjusteOrcamentoPOC_mpprj_W Is Nothing Then
                    _DescrAjusteOrcamentoPOC_mpprj_W = TearOff.DescrAjusteOrcamentoPOC_mpprj
                End If
                Return _DescrAjusteOrcamentoPOC_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition that pairs with ValLimiteMajoracao_mpprj in MyFields.
        ''' </summary>
        Public ReadOnly Property ValLimiteMajoracao_mpprj() As WhereParameter
            Get
                If _ValLimiteMajoracao_mpprj_W Is Nothing Then
                    _ValLimiteMajoracao_mpprj_W = TearOff.ValLimiteMajoracao_mpprj
                End If
                Return _ValLimiteMajoracao_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Last cached condition. Any column property added after it needs its own backing field
        ''' and a matching line in WhereClauseReset to keep reset complete.
        ''' </summary>
        Public ReadOnly Property PorcMajoracao_mpprj() As WhereParameter
            Get
                If _PorcMajoracao_mpprj_W Is Nothing Then
                    _PorcMajoracao_mpprj_W = TearOff.PorcMajoracao_mpprj
                End If
                Return _PorcMajoracao_mpprj_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to its freshly constructed state so a new filter can be built on the
        ''' same entity. Every cached column parameter is cleared, then the query's registered
        ''' parameters are flushed. After this, the first read of any column property registers a
        ''' new condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Clearing the caches matters as much as the flush below. A cache left set would keep
            ' returning a parameter that is no longer in the query, so that column's filter would
            ' silently disappear from the next query.
            _Num_mpprj_W = Nothing
            _Empresa_mpprj_W = Nothing
            _Descr_mpprj_W = Nothing
            _DataCad_mpprj_W = Nothing
            _UsrCad_mpprj_W = Nothing
            _Anexos_mpprj_W = Nothing
            _CorrigirCustoOrcado_mpprj_W = Nothing
            _CodIdx_mpprj_W = Nothing
            _RetroagirIdx_mpprj_W = Nothing
            _PorcProvManutencao_mpprj_W = Nothing
            _PorcBaseIRPJ_mpprj_W = Nothing
            _PorcBaseCSLL_mpprj_W = Nothing
            _PorcAliqIRPJ_mpprj_W = Nothing
            _PorcAliqCSLL_mpprj_W = Nothing
            _PorcAliqPIS_mpprj_W = Nothing
            _PorcAliqCOFINS_mpprj_W = Nothing
            _ValLimiteAdicIRPJ_mpprj_W = Nothing
            _PorcAliqAdicIRPJ_mpprj_W = Nothing
            _ObraFiscal_mpprj_W = Nothing
            _CalculoAVPpeloPOC_mpprj_W = Nothing
            _UsarControleFinanceiro_mpprj_W = Nothing
            _TerrenoNaDataDeLancamento_mpprj_W = Nothing
            _TipoProvisaoMntCustoIncorrido_mpprj_W = Nothing
            _ProcessoNaoProvisionadoPelaDataPgto_mpprj_W = Nothing
            _DataDeposito_mpprj_W = Nothing
            _TerrenoNoCalculoManutencao_mpprj_W = Nothing
            _ConsiderarCapDescAcres_mpprj_W = Nothing
            _ConsiderarPermutaBaseImposto_mpprj_W = Nothing
            _UtilizarConfigRETVenda_mpprj_W = Nothing
            _NumRet_mpprj_W = Nothing
            _NaoConsiderarUnidadeFracaoIdealZerada_mpprj_W = Nothing
            _AvpAteHabite_mpprj_W = Nothing
            _AvpTipoDesc_mpprj_W = Nothing
            _ValAvpTaxaDesc_mpprj_W = Nothing
            _ConsiderarConfigReceitaApuracao_mpprj_W = Nothing
            _TipoReconhecimentoReceita_mpprj_W = Nothing
            _TipoRegraCurtoLongoPrazo_mpprj_W = Nothing
            _UsaObraFiscalProcessoPgto_mpprj_W = Nothing
            ' These lines clear the caches for the same columns exposed by MyFields in this part.
            ' They must list every _W field declared below.
            _ManterVendaDistratada_mpprj_W = Nothing
            _ConsiderarCurvaDeObra_mpprj_W = Nothing
            _AjustarOrcamentoPOC_mpprj_W = Nothing
            _DescrAjusteOrcamentoPOC_mpprj_W = Nothing
            _ValLimiteMajoracao_mpprj_W = Nothing
            _PorcMajoracao_mpprj_W = Nothing
            ' Flushes what was registered on the entity's Query. Without this, the old conditions
            ' would stay in the query, and re-reading the properties would add duplicates next to
            ' them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column caches. Nothing means no condition has been registered for that column since
        ''' construction or the last reset. Each is filled only by its property getter and cleared
        ''' only by WhereClauseReset.
        ''' </summary>
        Private _Num_mpprj_W As WhereParameter = Nothing
        Private _Empresa_mpprj_W As WhereParameter = Nothing
        Private _Descr_mpprj_W As WhereParameter = Nothing
        Private _DataCad_mpprj_W As WhereParameter = Nothing
        Private _UsrCad_mpprj_W As WhereParameter = Nothing
        Private _Anexos_mpprj_W As WhereParameter = Nothing
        Private _CorrigirCustoOrcado_mpprj_W As WhereParameter = Nothing
        Private _CodIdx_mpprj_W As WhereParameter = Nothing
        Private _RetroagirIdx_mpprj_W As WhereParameter = Nothing
        Private _PorcProvManutencao_mpprj_W As WhereParameter = Nothing
        Private _PorcBaseIRPJ_mpprj_W As WhereParameter = Nothing
        Private _PorcBaseCSLL_mpprj_W As WhereParameter = Nothing
        Private _PorcAliqIRPJ_mpprj_W As WhereParameter = Nothing
        Private _PorcAliqCSLL_mpprj_W As WhereParameter = Nothing
        Private _PorcAliqPIS_mpprj_W As WhereParameter = Nothing
        Private _PorcAliqCOFINS_mpprj_W As WhereParameter = Nothing
        Private _ValLimiteAdicIRPJ_mpprj_W As WhereParameter = Nothing
        Private _PorcAliqAdicIRPJ_mpprj_W As WhereParameter = Nothing
        Private _ObraFiscal_mpprj_W As WhereParameter = Nothing
        Private _CalculoAVPpeloPOC_mpprj_W As WhereParameter = Nothing
        Private _UsarControleFinanceiro_mpprj_W As WhereParameter = Nothing
        Private _TerrenoNaDataDeLancamento_mpprj_W As WhereParameter = Nothing
        Private _TipoProvisaoMntCustoIncorrido_mpprj_W As WhereParameter = Nothing
        Private _ProcessoNaoProvisionadoPelaDataPgto_mpprj_W As WhereParameter = Nothing
        Private _DataDeposito_mpprj_W As WhereParameter = Nothing
        Private _TerrenoNoCalculoManutencao_mpprj_W As WhereParameter = Nothing
        Private _ConsiderarCapDescAcres_mpprj_W As WhereParameter = Nothing
        Private _ConsiderarPermutaBaseImposto_mpprj_W As WhereParameter = Nothing
        Private _UtilizarConfigRETVenda_mpprj_W As WhereParameter = Nothing
        Private _NumRet_mpprj_W As WhereParameter = Nothing
        Private _NaoConsiderarUnidadeFracaoIdealZerada_mpprj_W As WhereParameter = Nothing
        Private _AvpAteHabite_mpprj_W As WhereParameter = Nothing
        Private _AvpTipoDesc_mpprj_W As WhereParameter = Nothing
        Private _ValAvpTaxaDesc_mpprj_W As WhereParameter = Nothing
        Private _ConsiderarConfigReceitaApuracao_mpprj_W As WhereParameter = Nothing
        Private _TipoReconhecimentoReceita_mpprj_W As WhereParameter = Nothing
        Private _TipoRegraCurtoLongoPrazo_mpprj_W As WhereParameter = Nothing
        Private _UsaObraFiscalProcessoPgto_mpprj_W As WhereParameter = Nothing
        Private _ManterVendaDistratada_mpprj_W As WhereParameter = Nothing
        Private _ConsiderarCurvaDeObra_mpprj_W As WhereParameter = Nothing
        Private _AjustarOrcamentoPOC_mpprj_W As WhereParameter = Nothing
        Private _DescrAjusteOrcamentoPOC_mpprj_W As WhereParameter = Nothing
        Private _ValLimiteMajoracao_mpprj_W As WhereParameter = Nothing
        Private _PorcMajoracao_mpprj_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every condition. It is also reached by the tear-off
        ''' through _clause._entity, so both classes register into the same query.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Lazily created by TearOff and kept for the clause's lifetime. WhereClauseReset leaves it
        ''' alone because it caches no parameters of its own.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class


End Class
