' Builds the filter and aggregate parameters for the _PesFis entity's query, one property per
' column. TearOffWhereParameter makes a new WhereParameter with the Equal operand on every read
' and adds it to the owning entity's Query under its QuerySource. The WhereClause properties call
' that tear-off only when their backing field is empty, so repeated reads reuse one registered
' parameter. WhereClauseReset empties those fields and flushes the query's where parameters, so
' later reads start a new filter set. AggregateClause uses the same lazy caching over a
' TearOffAggregateParameter that it creates on first use and then keeps.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PesFis
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Factory for where parameters, hidden from COM by ComVisible(False). It has no cache, so
        ''' every property read adds another condition to the query; callers that want one condition
        ''' per column should go through the caching properties of WhereClause.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause, because every property reaches the entity, its Query and
            ''' its QuerySource through clause._entity. A clause of Nothing here only fails later,
            ''' at the first property read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds a new parameter bound to the column name and the matching parameter
            ''' name, adds it to the query and returns it. For example, reading Cod_pf twice on one
            ''' tear-off adds two separate Equal conditions on that column.
            ''' </summary>
            Public ReadOnly Property Cod_pf() As WhereParameter
                Get
                    ' The column name and parameter name come from the ColumnNames and Parameters
                    ' members of the same name, which ties the condition to that column. Equal is
                    ' the operand the parameter starts with.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pf, Parameters.Cod_pf, WhereParameter.Operand.Equal)
                    ' Registration comes before the return, so the parameter is already in the
                    ' query's where list under this entity's QuerySource by the time the caller
                    ' gets it. The Paremeter spelling is the member's real name.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the object that was passed to AddWhereParemeter, not a
                    ' second one.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-and-register step as Cod_pf, for the Lotacao_pf column. Every read adds
            ''' one more entry to the query.
            ''' </summary>
            Public ReadOnly Property Lotacao_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Lotacao_pf, Parameters.Lotacao_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cargo_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cargo_pf, Parameters.Cargo_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Dtadm_pf also starts with the Equal operand. Nothing in this getter sets a value, so
            ''' the caller fills in whatever the returned parameter needs before the query runs.
            ''' </summary>
            Public ReadOnly Property Dtadm_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Dtadm_pf, Parameters.Dtadm_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Corresp_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Corresp_pf, Parameters.Corresp_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Estciv_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Estciv_pf, Parameters.Estciv_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each Doc_pf read is a separate registration. Code that reads it inside a loop adds
            ''' one condition per pass.
            ''' </summary>
            Public ReadOnly Property Doc_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Doc_pf, Parameters.Doc_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tdoc_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tdoc_pf, Parameters.Tdoc_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtdoc_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Dtdoc_pf, Parameters.Dtdoc_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sexo_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Sexo_pf, Parameters.Sexo_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nacion_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Nacion_pf, Parameters.Nacion_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numdep_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Numdep_pf, Parameters.Numdep_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Pai_pf follows the same pattern. The new parameter is added through the entity
            ''' reached via the stored clause, so all parameters from one tear-off land in the same
            ''' query.
            ''' </summary>
            Public ReadOnly Property Pai_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Pai_pf, Parameters.Pai_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtpai_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Dtpai_pf, Parameters.Dtpai_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mae_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Mae_pf, Parameters.Mae_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtmae_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Dtmae_pf, Parameters.Dtmae_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Naturalid_pf builds and registers one Equal parameter per read, like the other
            ''' columns here.
            ''' </summary>
            Public ReadOnly Property Naturalid_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Naturalid_pf, Parameters.Naturalid_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNacao_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNacao_pf, Parameters.CodNacao_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodGrau_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrau_pf, Parameters.CodGrau_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRaca_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodRaca_pf, Parameters.CodRaca_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSMil_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodSMil_pf, Parameters.CodSMil_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfNasc_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UfNasc_pf, Parameters.UfNasc_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CidadeNat_pf is used by the caching WhereClause.CidadeNat_pf below. That caller
            ''' reads this property only while its field is Nothing, so the condition is added just
            ''' once per reset cycle.
            ''' </summary>
            Public ReadOnly Property CidadeNat_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CidadeNat_pf, Parameters.CidadeNat_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FatorRH_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FatorRH_pf, Parameters.FatorRH_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegCasamento_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RegCasamento_pf, Parameters.RegCasamento_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cdi_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cdi_pf, Parameters.Cdi_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumPro_pf registers a new Equal parameter on each read. WhereClause.NumPro_pf caches
            ''' the first one.
            ''' </summary>
            Public ReadOnly Property NumPro_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPro_pf, Parameters.NumPro_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UniaoEstavel_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UniaoEstavel_pf, Parameters.UniaoEstavel_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DetalhaNacao_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DetalhaNacao_pf, Parameters.DetalhaNacao_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNacaoOrigem_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNacaoOrigem_pf, Parameters.CodNacaoOrigem_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMunicNasc_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMunicNasc_pf, Parameters.CodMunicNasc_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndicativoFiscal_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndicativoFiscal_pf, Parameters.IndicativoFiscal_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' FormaTributacao_pf follows the same build-and-register pattern.
            ''' WhereClause.FormaTributacao_pf calls it only when its cache is empty.
            ''' </summary>
            Public ReadOnly Property FormaTributacao_pf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FormaTributacao_pf, Parameters.FormaTributacao_pf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only in the constructor and never reassigned, so every parameter this tear-off
            ''' creates goes to the same clause's entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Lazy cache: the first read fetches the parameter from TearOff, which also adds it to the
        ''' query, and stores it in _CidadeNat_pf_W. Later reads return the stored object and add
        ''' nothing more. Example: three reads before a reset give one registered condition, and all
        ''' three return the same object.
        ''' </summary>
        Public ReadOnly Property CidadeNat_pf() As WhereParameter
            Get
                ' The Is Nothing test is what stops duplicate registration. Once WhereClauseReset
                ' sets the field back to Nothing, the next read registers a new parameter.
                If _CidadeNat_pf_W Is Nothing Then
                    _CidadeNat_pf_W = TearOff.CidadeNat_pf
                End If
                Return _CidadeNat_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache for FatorRH_pf: it registers once on first read, then returns the cached
        ''' parameter until the next reset.
        ''' </summary>
        Public ReadOnly Property FatorRH_pf() As WhereParameter
            Get
                If _FatorRH_pf_W Is Nothing Then
                    _FatorRH_pf_W = TearOff.FatorRH_pf
                End If
                Return _FatorRH_pf_W
            End Get
        End Property

        ''' <summary>
        ''' RegCasamento_pf is cached in _RegCasamento_pf_W and filled from TearOff only while that
        ''' field is Nothing.
        ''' </summary>
        Public ReadOnly Property RegCasamento_pf() As WhereParameter
            Get
                If _RegCasamento_pf_W Is Nothing Then
                    _RegCasamento_pf_W = TearOff.RegCasamento_pf
                End If
                Return _RegCasamento_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Cdi_pf registers through TearOff once and keeps that parameter until WhereClauseReset
        ''' clears the field.
        ''' </summary>
        Public ReadOnly Property Cdi_pf() As WhereParameter
            Get
                If _Cdi_pf_W Is Nothing Then
                    _Cdi_pf_W = TearOff.Cdi_pf
                End If
                Return _Cdi_pf_W
            End Get
        End Property

        ''' <summary>
        ''' NumPro_pf follows the same caching rule, so repeated reads never add a second NumPro_pf
        ''' condition within one reset cycle.
        ''' </summary>
        Public ReadOnly Property NumPro_pf() As WhereParameter
            Get
                If _NumPro_pf_W Is Nothing Then
                    _NumPro_pf_W = TearOff.NumPro_pf
                End If
                Return _NumPro_pf_W
            End Get
        End Property

        ''' <summary>
        ''' UniaoEstavel_pf is cached the same way. The stored object is the one the query holds
        ''' from the first read.
        ''' </summary>
        Public ReadOnly Property UniaoEstavel_pf() As WhereParameter
            Get
                If _UniaoEstavel_pf_W Is Nothing Then
                    _UniaoEstavel_pf_W = TearOff.UniaoEstavel_pf
                End If
                Return _UniaoEstavel_pf_W
            End Get
        End Property

        ''' <summary>
        ''' DetalhaNacao_pf fills _DetalhaNacao_pf_W on first use and returns it afterwards.
        ''' </summary>
        Public ReadOnly Property DetalhaNacao_pf() As WhereParameter
            Get
                If _DetalhaNacao_pf_W Is Nothing Then
                    _DetalhaNacao_pf_W = TearOff.DetalhaNacao_pf
                End If
                Return _DetalhaNacao_pf_W
            End Get
        End Property

        ''' <summary>
        ''' CodNacaoOrigem_pf uses the same lazy caching. No extra registration happens after the
        ''' first read until a reset.
        ''' </summary>
        Public ReadOnly Property CodNacaoOrigem_pf() As WhereParameter
            Get
                If _CodNacaoOrigem_pf_W Is Nothing Then
                    _CodNacaoOrigem_pf_W = TearOff.CodNacaoOrigem_pf
                End If
                Return _CodNacaoOrigem_pf_W
            End Get
        End Property

        ''' <summary>
        ''' CodMunicNasc_pf is registered once per reset cycle through TearOff.CodMunicNasc_pf.
        ''' </summary>
        Public ReadOnly Property CodMunicNasc_pf() As WhereParameter
            Get
                If _CodMunicNasc_pf_W Is Nothing Then
                    _CodMunicNasc_pf_W = TearOff.CodMunicNasc_pf
                End If
                Return _CodMunicNasc_pf_W
            End Get
        End Property

        ''' <summary>
        ''' IndicativoFiscal_pf is cached in _IndicativoFiscal_pf_W. After a reset, the next read
        ''' registers a new parameter.
        ''' </summary>
        Public ReadOnly Property IndicativoFiscal_pf() As WhereParameter
            Get
                If _IndicativoFiscal_pf_W Is Nothing Then
                    _IndicativoFiscal_pf_W = TearOff.IndicativoFiscal_pf
                End If
                Return _IndicativoFiscal_pf_W
            End Get
        End Property

        ''' <summary>
        ''' FormaTributacao_pf is the last cached where property here. It behaves the same as the
        ''' others.
        ''' </summary>
        Public ReadOnly Property FormaTributacao_pf() As WhereParameter
            Get
                If _FormaTributacao_pf_W Is Nothing Then
                    _FormaTributacao_pf_W = TearOff.FormaTributacao_pf
                End If
                Return _FormaTributacao_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Starts a new filter set in two steps. Clearing every cached field makes the next
        ''' property read register a fresh parameter. Flushing the query removes the conditions
        ''' already added. Both are needed: clearing alone leaves old conditions active in the
        ''' query, and flushing alone leaves cached objects that are no longer in the query, so
        ''' reading a property would return a parameter that filters nothing.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every per-column cache is set to Nothing, including columns never read, so no
            ' earlier parameter survives into the next query.
            _Cod_pf_W = Nothing
            _Lotacao_pf_W = Nothing
            _Cargo_pf_W = Nothing
            _Dtadm_pf_W = Nothing
            _Corresp_pf_W = Nothing
            _Estciv_pf_W = Nothing
            _Doc_pf_W = Nothing
            _Tdoc_pf_W = Nothing
            _Dtdoc_pf_W = Nothing
            _Sexo_pf_W = Nothing
            _Nacion_pf_W = Nothing
            _Numdep_pf_W = Nothing
            _Pai_pf_W = Nothing
            _Dtpai_pf_W = Nothing
            _Mae_pf_W = Nothing
            _Dtmae_pf_W = Nothing
            _Naturalid_pf_W = Nothing
            _CodNacao_pf_W = Nothing
            _CodGrau_pf_W = Nothing
            _CodRaca_pf_W = Nothing
            _CodSMil_pf_W = Nothing
            _UfNasc_pf_W = Nothing
            _CidadeNat_pf_W = Nothing
            _FatorRH_pf_W = Nothing
            _RegCasamento_pf_W = Nothing
            _Cdi_pf_W = Nothing
            _NumPro_pf_W = Nothing
            _UniaoEstavel_pf_W = Nothing
            _DetalhaNacao_pf_W = Nothing
            _CodNacaoOrigem_pf_W = Nothing
            _CodMunicNasc_pf_W = Nothing
            _IndicativoFiscal_pf_W = Nothing
            _FormaTributacao_pf_W = Nothing
            ' Runs after the cache fields are cleared and removes all where parameters from the
            ' entity's query. That includes conditions added straight through the tear-off, which
            ' the caches never tracked.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    End Class
#End Region

#Region "Aggregate Clause"
    <ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity for this clause. The constructor itself creates no aggregate
        ''' parameters; they are made lazily through TearOff.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the TearOffAggregateParameter on the first read and passes it this clause. After
        ''' that, every read returns the same instance, so all aggregate properties share one
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The Is Nothing test keeps creation to a single instance per clause, as long as
                ' _tearOff is not cleared anywhere else.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Fetches the Cod_pf aggregate parameter from the shared tear-off on first read, caches it
        ''' in _Cod_pf_W, and returns the cached object afterwards. Example: two reads call
        ''' TearOff.Cod_pf only once, and both return the same object.
        ''' </summary>
        Public ReadOnly Property Cod_pf() As AggregateParameter
            Get
                If _Cod_pf_W Is Nothing Then
                    _Cod_pf_W = TearOff.Cod_pf
                End If
                Return _Cod_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy caching for Lotacao_pf. TearOff is read only while _Lotacao_pf_W is Nothing.
        ''' </summary>
        Public ReadOnly Property Lotacao_pf() As AggregateParameter
            Get
                If _Lotacao_pf_W Is Nothing Then
                    _Lotacao_pf_W = TearOff.Lotacao_pf
                End If
                Return _Lotacao_pf_W
            End Get
        End Property

        Public ReadOnly Property Cargo_pf() As AggregateParameter
            Get
                If _Cargo_pf_W Is Nothing Then
                    _Cargo_pf_W = TearOff.Cargo_pf
                End If
                Return _Cargo_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Dtadm_pf is cached after its first fetch from the tear-off, so later reads skip the
        ''' tear-off call.
        ''' </summary>
        Public ReadOnly Property Dtadm_pf() As AggregateParameter
            Get
                If _Dtadm_pf_W Is Nothing Then
                    _Dtadm_pf_W = TearOff.Dtadm_pf
                End If
                Return _Dtadm_pf_W
            End Get
        End Property

        Public ReadOnly Property Corresp_pf() As AggregateParameter
            Get
                If _Corresp_pf_W Is Nothing Then
                    _Corresp_pf_W = TearOff.Corresp_pf
                End If
                Return _Corresp_pf_W
            End Get
        End Property

        Public ReadOnly Property Estciv_pf() As AggregateParameter
            Get
                If _Estciv_pf_W Is Nothing Then
                    _Estciv_pf_W = TearOff.Estciv_pf
                End If
                Return _Estciv_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Doc_pf is fetched once from TearOff and then kept in _Doc_pf_W for the life of this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property Doc_pf() As AggregateParameter
            Get
                If _Doc_pf_W Is Nothing Then
                    _Doc_pf_W = TearOff.Doc_pf
                End If
                Return _Doc_pf_W
            End Get
        End Property

        Public ReadOnly Property Tdoc_pf() As AggregateParameter
            Get
                If _Tdoc_pf_W Is Nothing Then
                    _Tdoc_pf_W = TearOff.Tdoc_pf
                End If
                Return _Tdoc_pf_W
            End Get
        End Property

        Public ReadOnly Property Dtdoc_pf() As AggregateParameter
            Get
                If _Dtdoc_pf_W Is Nothing Then
                    _Dtdoc_pf_W = TearOff.Dtdoc_pf
                End If
                Return _Dtdoc_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Sexo_pf uses the same fetch-once rule as the other aggregate properties.
        ''' </summary>
        Public ReadOnly Property Sexo_pf() As AggregateParameter
            Get
                If _Sexo_pf_W Is Nothing Then
                    _Sexo_pf_W = TearOff.Sexo_pf
                End If
                Return _Sexo_pf_W
            End Get
        End Property

        Public ReadOnly Property Nacion_pf() As AggregateParameter
            Get
                If _Nacion_pf_W Is Nothing Then
                    _Nacion_pf_W = TearOff.Nacion_pf
                End If
                Return _Nacion_pf_W
            End Get
        End Property

        Public ReadOnly Property Numdep_pf() As AggregateParameter
            Get
                If _Numdep_pf_W Is Nothing Then
                    _Numdep_pf_W = TearOff.Numdep_pf
                End If
                Return _Numdep_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Pai_pf stays in _Pai_pf_W after its first read and is returned from there from then on.
        ''' </summary>
        Public ReadOnly Property Pai_pf() As AggregateParameter
            Get
                If _Pai_pf_W Is Nothing Then
                    _Pai_pf_W = TearOff.Pai_pf
                End If
                Return _Pai_pf_W
            End Get
        End Property

        Public ReadOnly Property Dtpai_pf() As AggregateParameter
            Get
                If _Dtpai_pf_W Is Nothing Then
                    _Dtpai_pf_W = TearOff.Dtpai_pf
                End If
                Return _Dtpai_pf_W
            End Get
        End Property

        Public ReadOnly Property Mae_pf() As AggregateParameter
            Get
                If _Mae_pf_W Is Nothing Then
                    _Mae_pf_W = TearOff.Mae_pf
                End If
                Return _Mae_pf_W
            End Get
        End Property

        Public ReadOnly Property Dtmae_pf() As AggregateParameter
            Get
                If _Dtmae_pf_W Is Nothing Then
                    _Dtmae_pf_W = TearOff.Dtmae_pf
                End If
                Return _Dtmae_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Naturalid_pf reaches the tear-off through the TearOff property, which also creates the
        ''' tear-off if this is the clause's first aggregate access.
        ''' </summary>
        Public ReadOnly Property Naturalid_pf() As AggregateParameter
            Get
                If _Naturalid_pf_W Is Nothing Then
                    _Naturalid_pf_W = TearOff.Naturalid_pf
                End If
                Return _Naturalid_pf_W
            End Get
        End Property

        Public ReadOnly Property CodNacao_pf() As AggregateParameter
            Get
                If _CodNacao_pf_W Is Nothing Then
                    _CodNacao_pf_W = TearOff.CodNacao_pf
                End If
                Return _CodNacao_pf_W
            End Get
        End Property

        Public ReadOnly Property CodGrau_pf() As AggregateParameter
            Get
                If _CodGrau_pf_W Is Nothing Then
                    _CodGrau_pf_W = TearOff.CodGrau_pf
                End If
                Return _CodGrau_pf_W
            End Get
        End Property

        Public ReadOnly Property CodRaca_pf() As AggregateParameter
            Get
                If _CodRaca_pf_W Is Nothing Then
                    _CodRaca_pf_W = TearOff.CodRaca_pf
                End If
                Return _CodRaca_pf_W
            End Get
        End Property

        ''' <summary>
        ''' CodSMil_pf is cached the same way. Its backing field is the only place the parameter is
        ''' kept in this class.
        ''' </summary>
        Public ReadOnly Property CodSMil_pf() As AggregateParameter
            Get
                If _CodSMil_pf_W Is Nothing Then
                    _CodSMil_pf_W = TearOff.CodSMil_pf
                End If
                Return _CodSMil_pf_W
            End Get
        End Property

        Public ReadOnly Property UfNasc_pf() As AggregateParameter
            Get
                If _UfNasc_pf_W Is Nothing Then
                    _UfNasc_pf_W = TearOff.UfNasc_pf
                End If
                Return _UfNasc_pf_W
            End Get
        End Property

        ''' <summary>
        ''' CidadeNat_pf fetches from TearOff on first use, like the other aggregate columns.
        ''' </summary>
        Public ReadOnly Property CidadeNat_pf() As AggregateParameter
            Get
                If _CidadeNat_pf_W Is Nothing Then
                    _CidadeNat_pf_W = TearOff.CidadeNat_pf
                End If
                Return _CidadeNat_pf_W
            End Get
        End Property

        Public ReadOnly Property FatorRH_pf() As AggregateParameter
            Get
                If _FatorRH_pf_W Is Nothing Then
                    _FatorRH_pf_W = TearOff.FatorRH_pf
                End If
                Return _FatorRH_pf_W
            End Get
        End Property

        ''' <summary>
        ''' RegCasamento_pf is fetched once and cached in _RegCasamento_pf_W.
        ''' </summary>
        Public ReadOnly Property RegCasamento_pf() As AggregateParameter
            Get
                If _RegCasamento_pf_W Is Nothing Then
                    _RegCasamento_pf_W = TearOff.RegCasamento_pf
                End If
                Return _RegCasamento_pf_W
            End Get
        End Property


        ''' <summary>
        ''' Each field holds one column's aggregate parameter and starts as Nothing. A field becomes
        ''' non-Nothing only when its property is first read, and nothing in this class clears it
        ''' again.
        ''' </summary>
        Private _Cod_pf_W As AggregateParameter = Nothing
        Private _Lotacao_pf_W As AggregateParameter = Nothing
        Private _Cargo_pf_W As AggregateParameter = Nothing
        Private _Dtadm_pf_W As AggregateParameter = Nothing
        Private _Corresp_pf_W As AggregateParameter = Nothing
        Private _Estciv_pf_W As AggregateParameter = Nothing
        Private _Doc_pf_W As AggregateParameter = Nothing
        Private _Tdoc_pf_W As AggregateParameter = Nothing
        Private _Dtdoc_pf_W As AggregateParameter = Nothing
        Private _Sexo_pf_W As AggregateParameter = Nothing
        Private _Nacion_pf_W As AggregateParameter = Nothing
        Private _Numdep_pf_W As AggregateParameter = Nothing
        Private _Pai_pf_W As AggregateParameter = Nothing
        Private _Dtpai_pf_W As AggregateParameter = Nothing
        Private _Mae_pf_W As AggregateParameter = Nothing
        Private _Dtmae_pf_W As AggregateParameter = Nothing
        Private _Naturalid_pf_W As AggregateParameter = Nothing
        Private _CodNacao_pf_W As AggregateParameter = Nothing
        Private _CodGrau_pf_W As AggregateParameter = Nothing
        Private _CodRaca_pf_W As AggregateParameter = Nothing
        Private _CodSMil_pf_W As AggregateParameter = Nothing
        Private _UfNasc_pf_W As AggregateParameter = Nothing
        Private _CidadeNat_pf_W As AggregateParameter = Nothing
        Private _FatorRH_pf_W As AggregateParameter = Nothing
        Private _RegCasamento_pf_W As AggregateParameter = Nothing
        Private _Cdi_pf_W As AggregateParameter = Nothing
        Private _NumPro_pf_W As AggregateParameter = Nothing
        Private _UniaoEstavel_pf_W As AggregateParameter = Nothing
        Private _DetalhaNacao_pf_W As AggregateParameter = Nothing
        Private _CodNacaoOrigem_pf_W As AggregateParameter = Nothing
        Private _CodMunicNasc_pf_W As AggregateParameter = Nothing
        Private _IndicativoFiscal_pf_W As AggregateParameter = Nothing
        Private _FormaTributacao_pf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The entity handed to the constructor. It is kept for the clause's lifetime and is the
        ''' entity this aggregate clause belongs to.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Shared tear-off, created on the first TearOff read and reused after that by every
        ''' aggregate property.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

End Class
