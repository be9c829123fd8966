' Builds the per-column aggregate and join pieces of a query for the _PesFis entity.
' AggregateClause keeps one cached AggregateParameter per column. Each one comes from a tear-off
' whose getters create a new parameter and register it with the entity's query on every read, so
' the cache is what keeps a column from being registered more than once. AggregateClauseReset
' empties those caches and flushes the query's aggregate parameters, so aggregates can be rebuilt
' from scratch. JoinClause wraps one JoinParameter, creates its TearOffJoinParameter lazily, and
' caches one JoinCondition per column until ClearJoinConditions empties both the parameter's
' conditions and the caches.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PesFis
    Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Returns the aggregate clause to its starting state, and the order of the two halves
        ''' matters. The cached fields are set to Nothing so that the next read of a column property
        ''' goes back through TearOff, which creates and registers a fresh parameter. If only the
        ''' flush ran, the caching properties would keep returning parameters made before it, and
        ''' reading them would never call AddAggregateParameter again. The column list here must
        ''' stay in step with the caching properties of this class.
        ''' </summary>
        Public Sub AggregateClauseReset()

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
            ' Removes from the entity's query the aggregate parameters that the tear-off getters
            ' added through AddAggregateParameter. The clause and the query are cleared together
            ' in this one method, so callers never have to flush the query on their own.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' A tear-off that does no caching: each read of any member builds a new AggregateParameter
        ''' from the column name and its Parameters entry and adds it to the owning entity's query.
        ''' Reading the same member twice registers two parameters. The caching properties of
        ''' AggregateClause are what limit this to one registration per column between resets.
        ''' ComVisible(False) keeps the type out of COM type exposure.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Stores the back reference that every getter uses to reach the query through
            ''' _clause._entity. The clause passed in must already have its entity set before any
            ''' getter is read, or that access fails with a null reference.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_pf() As AggregateParameter
                Get
                    ' The same three steps repeat in every getter below: build, register, return.
                    ' Example: reading TearOff.Cod_pf twice produces two distinct
                    ' AggregateParameter objects, and both are added to the query. The string
                    ' literal and the Parameters member must name the same column as the property,
                    ' because the literal is the name the parameter carries.
                    Dim where As AggregateParameter = New AggregateParameter("Cod_pf", Parameters.Cod_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Lotacao_pf() As AggregateParameter
                Get
                    ' Like Cod_pf, this creates and registers a new parameter on each read, with
                    ' no check for one already registered for Lotacao_pf.
                    Dim where As AggregateParameter = New AggregateParameter("Lotacao_pf", Parameters.Lotacao_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cargo_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Cargo_pf", Parameters.Cargo_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtadm_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Dtadm_pf", Parameters.Dtadm_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Corresp_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Corresp_pf", Parameters.Corresp_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Estciv_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Estciv_pf", Parameters.Estciv_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Doc_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Doc_pf", Parameters.Doc_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tdoc_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Tdoc_pf", Parameters.Tdoc_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtdoc_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Dtdoc_pf", Parameters.Dtdoc_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sexo_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Sexo_pf", Parameters.Sexo_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nacion_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Nacion_pf", Parameters.Nacion_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numdep_pf() As AggregateParameter
                Get
                    ' Registered the same way. Callers that want a single Numdep_pf aggregate
                    ' should read it through AggregateClause.Numdep_pf, not directly from the
                    ' tear-off.
                    Dim where As AggregateParameter = New AggregateParameter("Numdep_pf", Parameters.Numdep_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Pai_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Pai_pf", Parameters.Pai_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtpai_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Dtpai_pf", Parameters.Dtpai_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mae_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Mae_pf", Parameters.Mae_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtmae_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Dtmae_pf", Parameters.Dtmae_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Naturalid_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Naturalid_pf", Parameters.Naturalid_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNacao_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodNacao_pf", Parameters.CodNacao_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodGrau_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodGrau_pf", Parameters.CodGrau_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRaca_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodRaca_pf", Parameters.CodRaca_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSMil_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodSMil_pf", Parameters.CodSMil_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfNasc_pf() As AggregateParameter
                Get
                    ' Another uncached build-and-register getter. Its name literal and Parameters
                    ' member both refer to UfNasc_pf.
                    Dim where As AggregateParameter = New AggregateParameter("UfNasc_pf", Parameters.UfNasc_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CidadeNat_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CidadeNat_pf", Parameters.CidadeNat_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FatorRH_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("FatorRH_pf", Parameters.FatorRH_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegCasamento_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RegCasamento_pf", Parameters.RegCasamento_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cdi_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Cdi_pf", Parameters.Cdi_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPro_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPro_pf", Parameters.NumPro_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UniaoEstavel_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UniaoEstavel_pf", Parameters.UniaoEstavel_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DetalhaNacao_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DetalhaNacao_pf", Parameters.DetalhaNacao_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNacaoOrigem_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodNacaoOrigem_pf", Parameters.CodNacaoOrigem_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMunicNasc_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodMunicNasc_pf", Parameters.CodMunicNasc_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndicativoFiscal_pf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndicativoFiscal_pf", Parameters.IndicativoFiscal_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FormaTributacao_pf() As AggregateParameter
                Get
                    ' The last getter in the list. Adding a column means adding a getter here, a
                    ' cached property and field in AggregateClause, and a line in
                    ' AggregateClauseReset.
                    Dim where As AggregateParameter = New AggregateParameter("FormaTributacao_pf", Parameters.FormaTributacao_pf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning clause. The tear-off has no state of its own, and every getter goes
            ''' through this reference to the entity's query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class


        ''' <summary>
        ''' Lazy cache over TearOff.Cdi_pf. The first read creates and registers the parameter, and
        ''' later reads return that same object without touching the query. Example: reading Cdi_pf
        ''' three times causes one AddAggregateParameter call. After AggregateClauseReset the field
        ''' is Nothing again, so the next read registers a fresh parameter.
        ''' </summary>
        Public ReadOnly Property Cdi_pf() As AggregateParameter
            Get
                If _Cdi_pf_W Is Nothing Then
                    _Cdi_pf_W = TearOff.Cdi_pf
                End If
                Return _Cdi_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Cdi_pf. The field _NumPro_pf_W is the one AggregateClauseReset clears
        ''' for this column.
        ''' </summary>
        Public ReadOnly Property NumPro_pf() As AggregateParameter
            Get
                If _NumPro_pf_W Is Nothing Then
                    _NumPro_pf_W = TearOff.NumPro_pf
                End If
                Return _NumPro_pf_W
            End Get
        End Property

        Public ReadOnly Property UniaoEstavel_pf() As AggregateParameter
            Get
                If _UniaoEstavel_pf_W Is Nothing Then
                    _UniaoEstavel_pf_W = TearOff.UniaoEstavel_pf
                End If
                Return _UniaoEstavel_pf_W
            End Get
        End Property

        Public ReadOnly Property DetalhaNacao_pf() As AggregateParameter
            Get
                If _DetalhaNacao_pf_W Is Nothing Then
                    _DetalhaNacao_pf_W = TearOff.DetalhaNacao_pf
                End If
                Return _DetalhaNacao_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Cdi_pf. The cached object is the one registered with the query, so
        ''' changes made to it after the first read affect that registered parameter.
        ''' </summary>
        Public ReadOnly Property CodNacaoOrigem_pf() As AggregateParameter
            Get
                If _CodNacaoOrigem_pf_W Is Nothing Then
                    _CodNacaoOrigem_pf_W = TearOff.CodNacaoOrigem_pf
                End If
                Return _CodNacaoOrigem_pf_W
            End Get
        End Property

        Public ReadOnly Property CodMunicNasc_pf() As AggregateParameter
            Get
                If _CodMunicNasc_pf_W Is Nothing Then
                    _CodMunicNasc_pf_W = TearOff.CodMunicNasc_pf
                End If
                Return _CodMunicNasc_pf_W
            End Get
        End Property

        Public ReadOnly Property IndicativoFiscal_pf() As AggregateParameter
            Get
                If _IndicativoFiscal_pf_W Is Nothing Then
                    _IndicativoFiscal_pf_W = TearOff.IndicativoFiscal_pf
                End If
                Return _IndicativoFiscal_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Cdi_pf. If a new cached property is added without a matching line in
        ''' AggregateClauseReset, it would keep returning a parameter from before the flush.
        ''' </summary>
        Public ReadOnly Property FormaTributacao_pf() As AggregateParameter
            Get
                If _FormaTributacao_pf_W Is Nothing Then
                    _FormaTributacao_pf_W = TearOff.FormaTributacao_pf
                End If
                Return _FormaTributacao_pf_W
            End Get
        End Property

    End Class
#End Region

#Region "JoinClause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' Every other member of JoinClause delegates to the JoinParameter kept here, including its
        ''' conditions, its result columns and its alias. Passing Nothing fails only at first use,
        ''' not here.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause and bound to the same JoinParameter.
        ''' ClearJoinConditions does not discard it, so the same tear-off instance is reused after
        ''' clearing.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name to the join parameter as a result column from the joined table.
        ''' ClearResultColumn removes these, and neither one touches the join conditions or the
        ''' cached fields.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join parameter's conditions. The per-field cached conditions in this
        ''' class are set back to Nothing, so the field properties fetch new ones afterwards.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Empties the dictionary that AddJoinCondition searches, so after this every key is
            ' missing and the next AddJoinCondition call for any column builds a new condition.
            Me._joinparameter.JoinConditions.Clear()
            Me._Cod_pf_J = Nothing
            Me._Lotacao_pf_J = Nothing
            Me._Cargo_pf_J = Nothing
            Me._Dtadm_pf_J = Nothing
            Me._Corresp_pf_J = Nothing
            Me._Estciv_pf_J = Nothing
            Me._Doc_pf_J = Nothing
            Me._Tdoc_pf_J = Nothing
            Me._Dtdoc_pf_J = Nothing
            Me._Sexo_pf_J = Nothing
            Me._Nacion_pf_J = Nothing
            Me._Numdep_pf_J = Nothing
            Me._Pai_pf_J = Nothing
            Me._Dtpai_pf_J = Nothing
            Me._Mae_pf_J = Nothing
            Me._Dtmae_pf_J = Nothing
            Me._Naturalid_pf_J = Nothing
            Me._CodNacao_pf_J = Nothing
            Me._CodGrau_pf_J = Nothing
            Me._CodRaca_pf_J = Nothing
            Me._CodSMil_pf_J = Nothing
            Me._UfNasc_pf_J = Nothing
            Me._CidadeNat_pf_J = Nothing
            Me._FatorRH_pf_J = Nothing
            Me._RegCasamento_pf_J = Nothing
            Me._Cdi_pf_J = Nothing
            Me._NumPro_pf_J = Nothing
            Me._UniaoEstavel_pf_J = Nothing
            Me._DetalhaNacao_pf_J = Nothing
            Me._CodNacaoOrigem_pf_J = Nothing
            Me._CodMunicNasc_pf_J = Nothing
            Me._IndicativoFiscal_pf_J = Nothing
            Me._FormaTributacao_pf_J = Nothing
        End Sub
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JCond As JoinCondition

            Dim orgn As String

            ' Replace removes every "@" in the name, not just a leading one. FromJoinClause and
            ' its join parameter must have an alias for the qualified form to be useful.
            If FromJoinClause Is Nothing Then
                orgn = ColumnParameter.Name.Replace("@", "")
            Else
                orgn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The lookup is by orgn. On a hit the stored condition is returned unchanged, so the
            ' Operand passed in this call is ignored. Example: adding "Cod_pf" with Equal and then
            ' again with another operand returns the first condition, still with Equal.
            If Me._joinparameter.JoinConditions.ContainsKey(orgn) Then
                JCond = Me._joinparameter.JoinConditions.Item(orgn)
            Else
                ' Only the key, the column parameter and the operand vary between calls. The
                ' remaining constructor arguments are always the same literals, and the condition
                ' is stored on the join parameter before it is returned.
                JCond = New JoinCondition(orgn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JCond)
            End If

            Return JCond
        End Function

        ''' <summary>
        ''' Lazy cache over TearOff.Cod_pf. The first read goes through the tear-off, and later
        ''' reads return the stored condition until ClearJoinConditions sets _Cod_pf_J back to
        ''' Nothing. The other column properties below follow this pattern.
        ''' </summary>
        Public ReadOnly Property Cod_pf() As JoinCondition
            Get
                If _Cod_pf_J Is Nothing Then
                    _Cod_pf_J = TearOff.Cod_pf
                End If
                Return _Cod_pf_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Cod_pf. Each field property reads its TearOff member at most once
        ''' per clause between calls to ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Lotacao_pf() As JoinCondition
            Get
                If _Lotacao_pf_J Is Nothing Then
                    _Lotacao_pf_J = TearOff.Lotacao_pf
                End If
                Return _Lotacao_pf_J
            End Get
        End Property

        Public ReadOnly Property Cargo_pf() As JoinCondition
            Get
                If _Cargo_pf_J Is Nothing Then
                    _Cargo_pf_J = TearOff.Cargo_pf
                End If
                Return _Cargo_pf_J
            End Get
        End Property

        Public ReadOnly Property Dtadm_pf() As JoinCondition
            Get
                If _Dtadm_pf_J Is Nothing Then
                    _Dtadm_pf_J = TearOff.Dtadm_pf
                End If
                Return _Dtadm_pf_J
            End Get
        End Property

        Public ReadOnly Property Corresp_pf() As JoinCondition
            Get
                If _Corresp_pf_J Is Nothing Then
                    _Corresp_pf_J = TearOff.Corresp_pf
                End If
                Return _Corresp_pf_J
            End Get
        End Property

        Public ReadOnly Property Estciv_pf() As JoinCondition
            Get
                If _Estciv_pf_J Is Nothing Then
                    _Estciv_pf_J = TearOff.Estciv_pf
                End If
                Return _Estciv_pf_J
            End Get
        End Property

        Public ReadOnly Property Doc_pf() As JoinCondition
            Get
                If _Doc_pf_J Is Nothing Then
                    _Doc_pf_J = TearOff.Doc_pf
                End If
                Return _Doc_pf_J
            End Get
        End Property

        Public ReadOnly Property Tdoc_pf() As JoinCondition
            Get
                If _Tdoc_pf_J Is Nothing Then
                    _Tdoc_pf_J = TearOff.Tdoc_pf
                End If
                Return _Tdoc_pf_J
            End Get
        End Property

        Public ReadOnly Property Dtdoc_pf() As JoinCondition
            Get
                If _Dtdoc_pf_J Is Nothing Then
                    _Dtdoc_pf_J = TearOff.Dtdoc_pf
                End If
                Return _Dtdoc_pf_J
            End Get
        End Property

        Public ReadOnly Property Sexo_pf() As JoinCondition
            Get
                If _Sexo_pf_J Is Nothing Then
                    _Sexo_pf_J = TearOff.Sexo_pf
                End If
                Return _Sexo_pf_J
            End Get
        End Property

        Public ReadOnly Property Nacion_pf() As JoinCondition
            Get
                If _Nacion_pf_J Is Nothing Then
                    _Nacion_pf_J = TearOff.Nacion_pf
                End If
                Return _Nacion_pf_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Cod_pf, kept in _Numdep_pf_J.
        ''' </summary>
        Public ReadOnly Property Numdep_pf() As JoinCondition
            Get
                If _Numdep_pf_J Is Nothing Then
                    _Numdep_pf_J = TearOff.Numdep_pf
                End If
                Return _Numdep_pf_J
            End Get
        End Property

        Public ReadOnly Property Pai_pf() As JoinCondition
            Get
                If _Pai_pf_J Is Nothing Then
                    _Pai_pf_J = TearOff.Pai_pf
                End If
                Return _Pai_pf_J
            End Get
        End Property

        Public ReadOnly Property Dtpai_pf() As JoinCondition
            Get
                If _Dtpai_pf_J Is Nothing Then
                    _Dtpai_pf_J = TearOff.Dtpai_pf
                End If
                Return _Dtpai_pf_J
            End Get
        End Property

        Public ReadOnly Property Mae_pf() As JoinCondition
            Get
                If _Mae_pf_J Is Nothing Then
                    _Mae_pf_J = TearOff.Mae_pf
                End If
                Return _Mae_pf_J
            End Get
        End Property

        Public ReadOnly Property Dtmae_pf() As JoinCondition
            Get
                If _Dtmae_pf_J Is Nothing Then
                    _Dtmae_pf_J = TearOff.Dtmae_pf
                End If
                Return _Dtmae_pf_J
            End Get
        End Property

        Public ReadOnly Property Naturalid_pf() As JoinCondition
            Get
                If _Naturalid_pf_J Is Nothing Then
                    _Naturalid_pf_J = TearOff.Naturalid_pf
                End If
                Return _Naturalid_pf_J
            End Get
        End Property

        Public ReadOnly Property CodNacao_pf() As JoinCondition
            Get
                If _CodNacao_pf_J Is Nothing Then
                    _CodNacao_pf_J = TearOff.CodNacao_pf
                End If
                Return _CodNacao_pf_J
            End Get
        End Property

        Public ReadOnly Property CodGrau_pf() As JoinCondition
            Get
                If _CodGrau_pf_J Is Nothing Then
                    _CodGrau_pf_J = TearOff.CodGrau_pf
                End If
                Return _CodGrau_pf_J
            End Get
        End Property

        Public ReadOnly Property CodRaca_pf() As JoinCondition
            Get
                If _CodRaca_pf_J Is Nothing Then
                    _CodRaca_pf_J = TearOff.CodRaca_pf
                End If
                Return _CodRaca_pf_J
            End Get
        End Property

        Public ReadOnly Property CodSMil_pf() As JoinCondition
            Get
                If _CodSMil_pf_J Is Nothing Then
                    _CodSMil_pf_J = TearOff.CodSMil_pf
                End If
                Return _CodSMil_pf_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Cod_pf. If a condition is read before ClearJoinConditions and held by
        ''' the caller, it is no longer the one this property returns afterwards.
        ''' </summary>
        Public ReadOnly Property UfNasc_pf() As JoinCondition
            Get
                If _UfNasc_pf_J Is Nothing Then
                    _UfNasc_pf_J = TearOff.UfNasc_pf
                End If
                Return _UfNasc_pf_J
            End Get
        End Property

        Public ReadOnly Property CidadeNat_pf() As JoinCondition
            Get
                If _CidadeNat_pf_J Is Nothing Then
                    _CidadeNat_pf_J = TearOff.CidadeNat_pf
                End If
                Return _CidadeNat_pf_J
            End Get
        End Property

        Public ReadOnly Property FatorRH_pf() As JoinCondition
            Get
                If _FatorRH_pf_J Is Nothing Then
                    _FatorRH_pf_J = TearOff.FatorRH_pf
                End If
                Return _FatorRH_pf_J
            End Get
        End Property

        Public ReadOnly Property RegCasamento_pf() As JoinCondition
            Get
                If _RegCasamento_pf_J Is Nothing Then
                    _RegCasamento_pf_J = TearOff.RegCasamento_pf
                End If
                Return _RegCasamento_pf_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Cod_pf. As on the aggregate side, ClearJoinConditions sets the
        ''' cached conditions back to Nothing.
        ''' </summary>
        Public ReadOnly Property Cdi_pf() As JoinCondition
            Get
                If _Cdi_pf_J Is Nothing Then
                    _Cdi_pf_J = TearOff.Cdi_pf
                End If
                Return _Cdi_pf_J
            End Get
        End Property

        Public ReadOnly Property NumPro_pf() As JoinCondition
            Get
                If _NumPro_pf_J Is Nothing Then
                    _NumPro_pf_J = TearOff.NumPro_pf
                End If
                Return _NumPro_pf_J
            End Get
        End Property

        Public ReadOnly Property UniaoEstavel_pf() As JoinCondition
            Get
                If _UniaoEstavel_pf_J Is Nothing Then
                    _UniaoEstavel_pf_J = TearOff.UniaoEstavel_pf
                End If
                Return _UniaoEstavel_pf_J
            End Get
        End Property

        Public ReadOnly Property DetalhaNacao_pf() As JoinCondition
            Get
                If _DetalhaNacao_pf_J Is Nothing Then
                    _DetalhaNacao_pf_J = TearOff.DetalhaNacao_pf
                End If
                Return _DetalhaNacao_pf_J
            End Get
        End Property

        Public ReadOnly Property CodNacaoOrigem_pf() As JoinCondition
            Get
                If _CodNacaoOrigem_pf_J Is Nothing Then
                    _CodNacaoOrigem_pf_J = TearOff.CodNacaoOrigem_pf
                End If
                Return _CodNacaoOrigem_pf_J
            End Get
        End Property

        Public ReadOnly Property CodMunicNasc_pf() As JoinCondition
            Get
                If _CodMunicNasc_pf_J Is Nothing Then
                    _CodMunicNasc_pf_J = TearOff.CodMunicNasc_pf
                End If
                Return _CodMunicNasc_pf_J
            End Get
        End Property

        Public ReadOnly Property IndicativoFiscal_pf() As JoinCondition
            Get
                If _IndicativoFiscal_pf_J Is Nothing Then
                    _IndicativoFiscal_pf_J = TearOff.IndicativoFiscal_pf
                End If
                Return _IndicativoFiscal_pf_J
            End Get
        End Property

        ''' <summary>
        ''' The last cached join property. A new column needs a property here, a field below and a
        ''' line in ClearJoinConditions, or the property would return a condition left over from
        ''' before clearing.
        ''' </summary>
        Public ReadOnly Property FormaTributacao_pf() As JoinCondition
            Get
                If _FormaTributacao_pf_J Is Nothing Then
                    _FormaTributacao_pf_J = TearOff.FormaTributacao_pf
                End If
                Return _FormaTributacao_pf_J
            End Get
        End Property

        ''' <summary>
        ''' Each cached condition stays Nothing until its property is first read, and only
        ''' ClearJoinConditions sets it back to Nothing.
        ''' </summary>
        Private _Cod_pf_J As JoinCondition = Nothing
        Private _Lotacao_pf_J As JoinCondition = Nothing
        Private _Cargo_pf_J As JoinCondition = Nothing
        Private _Dtadm_pf_J As JoinCondition = Nothing
        Private _Corresp_pf_J As JoinCondition = Nothing
        Private _Estciv_pf_J As JoinCondition = Nothing
        Private _Doc_pf_J As JoinCondition = Nothing
        Private _Tdoc_pf_J As JoinCondition = Nothing
        Private _Dtdoc_pf_J As JoinCondition = Nothing
        Private _Sexo_pf_J As JoinCondition = Nothing
        Private _Nacion_pf_J As JoinCondition = Nothing
        Private _Numdep_pf_J As JoinCondition = Nothing
        Private _Pai_pf_J As JoinCondition = Nothing
        Private _Dtpai_pf_J As JoinCondition = Nothing
        Private _Mae_pf_J As JoinCondition = Nothing
        Private _Dtmae_pf_J As JoinCondition = Nothing
        Private _Naturalid_pf_J As JoinCondition = Nothing
        Private _CodNacao_pf_J As JoinCondition = Nothing
        Private _CodGrau_pf_J As JoinCondition = Nothing
        Private _CodRaca_pf_J As JoinCondition = Nothing
        Private _CodSMil_pf_J As JoinCondition = Nothing
        Private _UfNasc_pf_J As JoinCondition = Nothing
        Private _CidadeNat_pf_J As JoinCondition = Nothing
        Private _FatorRH_pf_J As JoinCondition = Nothing
        Private _RegCasamento_pf_J As JoinCondition = Nothing
        Private _Cdi_pf_J As JoinCondition = Nothing
        Private _NumPro_pf_J As JoinCondition = Nothing
        Private _UniaoEstavel_pf_J As JoinCondition = Nothing
        Private _DetalhaNacao_pf_J As JoinCondition = Nothing
        Private _CodNacaoOrigem_pf_J As JoinCondition = Nothing
        Private _CodMunicNasc_pf_J As JoinCondition = Nothing
        Private _IndicativoFiscal_pf_J As JoinCondition = Nothing
        Private _FormaTributacao_pf_J As JoinCondition = Nothing
        ''' <summary>
        ''' Shared by this clause and its tear-off. Every read and write of conditions and result
        ''' columns goes through it, and other clauses reach its alias when they pass this clause to
        ''' AddJoinCondition as FromJoinClause.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Stays Nothing until TearOff is first read, and nothing in this class sets it back to
        ''' Nothing.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class
#End Region

End Class
