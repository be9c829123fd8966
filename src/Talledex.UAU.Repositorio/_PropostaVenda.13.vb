' Builds aggregate query parameters for the columns of the _PropostaVenda entity. Each parameter
' pairs a column name with its definition from Parameters and is added to the entity's Query. The
' nested TearOffAggregateParameter creates and registers a new parameter on every property read.
' The AggregateClause properties keep one parameter per column in a _W field and reach the query
' through TearOff only on the first read. AggregateClauseReset ends that cycle: it sets every
' cached field to Nothing and then flushes the query's aggregate parameters, so between resets
' each clause property adds its column once.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaVenda
    Inherits SqlClientEntity

    Partial Public Class AggregateClause

    #Region "AggregateClause"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' TearOffAggregateParameter builds a new aggregate parameter for one column on
            ''' every property read and registers it with the query at once. It keeps no state
            ''' beyond the clause, so it cannot tell whether a column was already added. Callers
            ''' that want one parameter per column go through the caching properties of
            ''' AggregateClause instead. The constructor does not check the clause: a Nothing
            ''' clause fails only on the first property read, as a NullReferenceException on the
            ''' _clause._entity access. The class is marked ComVisible(False), so it stays
            ''' hidden from COM clients even if the assembly is exposed.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' The clause is kept by reference, and _clause._entity.Query is evaluated again on
                ' each property read. Parameters therefore go to whatever query that entity holds
                ' at the time of the read, not at the time of construction.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read of this property adds a new parameter to the query. Reading it three
            ''' times adds three parameters for the same column, each returned as a separate
            ''' object. A debugger watch or tooltip that evaluates the getter also adds one. The
            ''' same holds for every property of this class.
            ''' </summary>
            Public ReadOnly Property NumProp_pven() As AggregateParameter
                Get
                    ' The string and the Parameters member name the same column. Editing one
                    ' without the other pairs a column name with another column's definition.
                    Dim where As AggregateParameter = New AggregateParameter("NumProp_pven", Parameters.NumProp_pven)
                    ' Registration happens before the parameter is returned, so the column is
                    ' added even when the caller discards the result.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' If AddAggregateParameter throws, this line is never reached and the caller
                    ' gets the exception instead of a parameter. The object built two lines above
                    ' is then dropped.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Follows the same build, register and return steps as NumProp_pven. Reading
            ''' NumProp_pven and then Empresa_pven makes two AddAggregateParameter calls on the same
            ''' query, in that order, one for each column.
            ''' </summary>
            Public ReadOnly Property Empresa_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_pven", Parameters.Empresa_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing is cached here either. Code that reads Obra_pven once to build the query and
            ''' again to look at the parameter would register the column twice, so keep the returned
            ''' reference instead of reading the property a second time.
            ''' </summary>
            Public ReadOnly Property Obra_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Obra_pven", Parameters.Obra_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read creates a new AggregateParameter before registering it. Two reads
            ''' therefore give two objects that are different references, and Is between them is
            ''' False, even though both name the same column.
            ''' </summary>
            Public ReadOnly Property NumPptCliente_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPptCliente_pven", Parameters.NumPptCliente_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The tear-off never writes a _W field of AggregateClause. A column registered by
            ''' calling it directly is therefore not recorded in the clause's cache, and a caching
            ''' property that later goes through the tear-off for the same column adds it a second
            ''' time.
            ''' </summary>
            Public ReadOnly Property CodPesVendedor_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodPesVendedor_pven", Parameters.CodPesVendedor_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked trace: reading ValorTot_pven three times makes three AddAggregateParameter
            ''' calls. After AggregateClauseReset flushes that same query, the next read adds one
            ''' parameter again.
            ''' </summary>
            Public ReadOnly Property ValorTot_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTot_pven", Parameters.ValorTot_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter has no branches. It can fail only through a Nothing _clause, _entity or
            ''' Query along the chain, or through whatever the AggregateParameter constructor or
            ''' AddAggregateParameter throw.
            ''' </summary>
            Public ReadOnly Property Juros_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Juros_pven", Parameters.Juros_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter does not look at the parameters the query already holds before it adds
            ''' one. Its work is the same whether the query is empty or already lists this column.
            ''' </summary>
            Public ReadOnly Property Multa_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Multa_pven", Parameters.Multa_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The query is reached through the clause's entity. Two tear-offs built over the same
            ''' clause therefore feed the same query, and reading Desconto_pven on each of them adds
            ''' two parameters.
            ''' </summary>
            Public ReadOnly Property Desconto_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Desconto_pven", Parameters.Desconto_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Because this read-only property has a side effect, read it only where the column is
            ''' meant to join the aggregate. Do not read it in logging or checking code that only
            ''' inspects values.
            ''' </summary>
            Public ReadOnly Property Acrescimo_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Acrescimo_pven", Parameters.Acrescimo_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Periodo_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Periodo_pven", Parameters.Periodo_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_pven and DataCad_pven below are separate columns with separate getters.
            ''' Reading both adds two parameters, and reading one does not add the other.
            ''' </summary>
            Public ReadOnly Property UsrCad_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_pven", Parameters.UsrCad_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_pven", Parameters.DataCad_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrAprov_pven", Parameters.UsrAprov_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The where local hands the same object to AddAggregateParameter and to the caller.
            ''' Writing the New expression inline in both places would register one object and
            ''' return a different one.
            ''' </summary>
            Public ReadOnly Property DataAprov_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAprov_pven", Parameters.DataAprov_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCancel_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCancel_pven", Parameters.UsrCancel_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No checks are made on the column name or the Parameters entry here. Whether a bad
            ''' pairing fails at this line or later depends on what the AggregateParameter
            ''' constructor and AddAggregateParameter do with them.
            ''' </summary>
            Public ReadOnly Property DataCancel_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCancel_pven", Parameters.DataCancel_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConf_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrConf_pven", Parameters.UsrConf_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adding a column to this class means copying this getter with a matching string
            ''' literal and Parameters member. Where a caching property exists for that column, its
            ''' _W field also needs a line in AggregateClauseReset.
            ''' </summary>
            Public ReadOnly Property DataConf_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataConf_pven", Parameters.DataConf_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusAprov_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("StatusAprov_pven", Parameters.StatusAprov_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Status_pven", Parameters.Status_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PlanoIndexador_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PlanoIndexador_pven", Parameters.PlanoIndexador_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Parameters.JurContrato_pven is evaluated on each read, so the parameter built here
            ''' uses whatever that member returns at the moment of the read.
            ''' </summary>
            Public ReadOnly Property JurContrato_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("JurContrato_pven", Parameters.JurContrato_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Adiantamento_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Adiantamento_pven", Parameters.Adiantamento_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Read order decides call order. Reading ReajusteAnual_pven before Adiantamento_pven
            ''' makes AddAggregateParameter receive them in that order, whatever order the
            ''' properties appear in this class.
            ''' </summary>
            Public ReadOnly Property ReajusteAnual_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ReajusteAnual_pven", Parameters.ReajusteAnual_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarResiduo_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("GerarResiduo_pven", Parameters.GerarResiduo_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtraso_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_pven", Parameters.CarenciaAtraso_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RetroagirIdx_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RetroagirIdx_pven", Parameters.RetroagirIdx_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataBaseResiduo_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataBaseResiduo_pven", Parameters.DataBaseResiduo_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrecaoAtr_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtr_pven", Parameters.CorrecaoAtr_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrecaoProRata_pven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CorrecaoProRata_pven", Parameters.CorrecaoProRata_pven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the clause whose entity's query receives every parameter built here. It
            ''' is assigned in the constructor.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
    #End Region

        ''' <summary>
        ''' The AggregateClause properties wrap the tear-off with a per-column cache. The first
        ''' read builds and registers the parameter, and later reads return that same instance
        ''' without touching the query. Reading NumComissao_pven three times therefore adds one
        ''' parameter, not three. The cache lasts until AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property NumComissao_pven() As AggregateParameter
            Get
                ' Nothing means this column has had no parameter since the clause was created
                ' or last reset. The check and the assignment are not locked. If two threads
                ' read at once, both could see Nothing and register the column twice, so the
                ' clause should be used from one thread at a time.
                If _NumComissao_pven_W Is Nothing Then
                    ' TearOff.NumComissao_pven both builds and registers the parameter, so
                    ' this line is what adds the column to the query. It runs once per cache
                    ' lifetime.
                    _NumComissao_pven_W = TearOff.NumComissao_pven
                End If
                ' The cache and the query stay in step only when flushes go through
                ' AggregateClauseReset. If the query's aggregate list is emptied any other
                ' way, this still returns the old instance and does not add it again.
                Return _NumComissao_pven_W
            End Get
        End Property

        ''' <summary>
        ''' Trace: the first read finds _Obs_pven_W Nothing, calls TearOff.Obs_pven once and stores
        ''' the result. Later reads skip the If and return that object. After AggregateClauseReset
        ''' the field is Nothing again, and the next read registers a new parameter.
        ''' </summary>
        Public ReadOnly Property Obs_pven() As AggregateParameter
            Get
                ' If TearOff.Obs_pven throws, the assignment does not happen and the field stays
                ' Nothing. The next read then attempts the build and registration again instead of
                ' returning a stale value.
                If _Obs_pven_W Is Nothing Then
                    _Obs_pven_W = TearOff.Obs_pven
                End If
                Return _Obs_pven_W
            End Get
        End Property

        ''' <summary>
        ''' Unlike the tear-off, repeated reads here return the same reference, so comparing two
        ''' results with Is gives True until a reset clears the field.
        ''' </summary>
        Public ReadOnly Property MultaFracionada_pven() As AggregateParameter
            Get
                If _MultaFracionada_pven_W Is Nothing Then
                    _MultaFracionada_pven_W = TearOff.MultaFracionada_pven
                End If
                Return _MultaFracionada_pven_W
            End Get
        End Property

        ''' <summary>
        ''' The If runs on every read, but after the first read it is only a reference check against
        ''' Nothing. Only the first read after creation or reset pays for building and registering.
        ''' </summary>
        Public ReadOnly Property AntecipaJurosLinear_pven() As AggregateParameter
            Get
                If _AntecipaJurosLinear_pven_W Is Nothing Then
                    _AntecipaJurosLinear_pven_W = TearOff.AntecipaJurosLinear_pven
                End If
                Return _AntecipaJurosLinear_pven_W
            End Get
        End Property

        ''' <summary>
        ''' Reading PeriodoMesReajuste_pven and PeriodoMesJuros_pven once each adds two parameters.
        ''' Reading both again adds none, because each property has its own cached field.
        ''' </summary>
        Public ReadOnly Property PeriodoMesReajuste_pven() As AggregateParameter
            Get
                If _PeriodoMesReajuste_pven_W Is Nothing Then
                    _PeriodoMesReajuste_pven_W = TearOff.PeriodoMesReajuste_pven
                End If
                Return _PeriodoMesReajuste_pven_W
            End Get
        End Property

        ''' <summary>
        ''' Each cached field is checked only by its own getter. AggregateClauseReset is the one
        ''' place where all of them change together.
        ''' </summary>
        Public ReadOnly Property DataProposta_pven() As AggregateParameter
            Get
                If _DataProposta_pven_W Is Nothing Then
                    _DataProposta_pven_W = TearOff.DataProposta_pven
                End If
                Return _DataProposta_pven_W
            End Get
        End Property

        Public ReadOnly Property ZerarCorrecaoNegativa_pven() As AggregateParameter
            Get
                If _ZerarCorrecaoNegativa_pven_W Is Nothing Then
                    _ZerarCorrecaoNegativa_pven_W = TearOff.ZerarCorrecaoNegativa_pven
                End If
                Return _ZerarCorrecaoNegativa_pven_W
            End Get
        End Property

        ''' <summary>
        ''' Between resets, one read or ten makes exactly one call to TearOff.JuroAtrasoMensal_pven.
        ''' The number of reads does not change how many parameters this getter adds.
        ''' </summary>
        Public ReadOnly Property JuroAtrasoMensal_pven() As AggregateParameter
            Get
                If _JuroAtrasoMensal_pven_W Is Nothing Then
                    _JuroAtrasoMensal_pven_W = TearOff.JuroAtrasoMensal_pven
                End If
                Return _JuroAtrasoMensal_pven_W
            End Get
        End Property

        ''' <summary>
        ''' The field holds the reference the tear-off returned, not a copy. Any change a caller
        ''' makes to the returned parameter is therefore seen by every other reader of this property
        ''' until a reset.
        ''' </summary>
        Public ReadOnly Property CorrecaoCrescente_pven() As AggregateParameter
            Get
                If _CorrecaoCrescente_pven_W Is Nothing Then
                    _CorrecaoCrescente_pven_W = TearOff.CorrecaoCrescente_pven
                End If
                Return _CorrecaoCrescente_pven_W
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtrasoPerson_pven() As AggregateParameter
            Get
                If _CorrecaoAtrasoPerson_pven_W Is Nothing Then
                    _CorrecaoAtrasoPerson_pven_W = TearOff.CorrecaoAtrasoPerson_pven
                End If
                Return _CorrecaoAtrasoPerson_pven_W
            End Get
        End Property

        ''' <summary>
        ''' JurosAnual_pven and JurosAnualPercent_pven have separate cached fields. Reading one does
        ''' not fill the other, so each adds its own parameter on its first read.
        ''' </summary>
        Public ReadOnly Property JurosAnual_pven() As AggregateParameter
            Get
                If _JurosAnual_pven_W Is Nothing Then
                    _JurosAnual_pven_W = TearOff.JurosAnual_pven
                End If
                Return _JurosAnual_pven_W
            End Get
        End Property

        Public ReadOnly Property PeriodoMesJuros_pven() As AggregateParameter
            Get
                If _PeriodoMesJuros_pven_W Is Nothing Then
                    _PeriodoMesJuros_pven_W = TearOff.PeriodoMesJuros_pven
                End If
                Return _PeriodoMesJuros_pven_W
            End Get
        End Property

        Public ReadOnly Property AnteciparCorrecaoProxPer_pven() As AggregateParameter
            Get
                If _AnteciparCorrecaoProxPer_pven_W Is Nothing Then
                    _AnteciparCorrecaoProxPer_pven_W = TearOff.AnteciparCorrecaoProxPer_pven
                End If
                Return _AnteciparCorrecaoProxPer_pven_W
            End Get
        End Property

        Public ReadOnly Property Anexos_pven() As AggregateParameter
            Get
                If _Anexos_pven_W Is Nothing Then
                    _Anexos_pven_W = TearOff.Anexos_pven
                End If
                Return _Anexos_pven_W
            End Get
        End Property

        Public ReadOnly Property PorcOportunidade_pven() As AggregateParameter
            Get
                If _PorcOportunidade_pven_W Is Nothing Then
                    _PorcOportunidade_pven_W = TearOff.PorcOportunidade_pven
                End If
                Return _PorcOportunidade_pven_W
            End Get
        End Property

        ''' <summary>
        ''' Repeated reads of this property return the first parameter. If the column really needs a
        ''' second entry in the query, that entry can only come from reading the tear-off directly.
        ''' </summary>
        Public ReadOnly Property AteHabiteSe_pven() As AggregateParameter
            Get
                If _AteHabiteSe_pven_W Is Nothing Then
                    _AteHabiteSe_pven_W = TearOff.AteHabiteSe_pven
                End If
                Return _AteHabiteSe_pven_W
            End Get
        End Property

        ''' <summary>
        ''' The cached field is tied to this getter only by using it in the check, the assignment
        ''' and the return. Pointing any one of these at another field would cache or return another
        ''' column's parameter under this name.
        ''' </summary>
        Public ReadOnly Property RET_pven() As AggregateParameter
            Get
                If _RET_pven_W Is Nothing Then
                    _RET_pven_W = TearOff.RET_pven
                End If
                Return _RET_pven_W
            End Get
        End Property

        Public ReadOnly Property NumRet_pven() As AggregateParameter
            Get
                If _NumRet_pven_W Is Nothing Then
                    _NumRet_pven_W = TearOff.NumRet_pven
                End If
                Return _NumRet_pven_W
            End Get
        End Property

        Public ReadOnly Property NumCsf_pven() As AggregateParameter
            Get
                If _NumCsf_pven_W Is Nothing Then
                    _NumCsf_pven_W = TearOff.NumCsf_pven
                End If
                Return _NumCsf_pven_W
            End Get
        End Property

        ''' <summary>
        ''' DataIniContrato_pven and DataFimContrato_pven below are cached independently. An
        ''' aggregate that needs both columns must read each property at least once before the query
        ''' is used.
        ''' </summary>
        Public ReadOnly Property DataIniContrato_pven() As AggregateParameter
            Get
                If _DataIniContrato_pven_W Is Nothing Then
                    _DataIniContrato_pven_W = TearOff.DataIniContrato_pven
                End If
                Return _DataIniContrato_pven_W
            End Get
        End Property

        Public ReadOnly Property DataFimContrato_pven() As AggregateParameter
            Get
                If _DataFimContrato_pven_W Is Nothing Then
                    _DataFimContrato_pven_W = TearOff.DataFimContrato_pven
                End If
                Return _DataFimContrato_pven_W
            End Get
        End Property

        Public ReadOnly Property TipoFianca_pven() As AggregateParameter
            Get
                If _TipoFianca_pven_W Is Nothing Then
                    _TipoFianca_pven_W = TearOff.TipoFianca_pven
                End If
                Return _TipoFianca_pven_W
            End Get
        End Property

        ''' <summary>
        ''' Txt1Fianca_pven, Txt2Fianca_pven and Txt3Fianca_pven each have their own field. A getter
        ''' copied from one of them must change the field in all three places, or two properties end
        ''' up sharing one cache slot.
        ''' </summary>
        Public ReadOnly Property Txt1Fianca_pven() As AggregateParameter
            Get
                If _Txt1Fianca_pven_W Is Nothing Then
                    _Txt1Fianca_pven_W = TearOff.Txt1Fianca_pven
                End If
                Return _Txt1Fianca_pven_W
            End Get
        End Property

        Public ReadOnly Property Txt2Fianca_pven() As AggregateParameter
            Get
                If _Txt2Fianca_pven_W Is Nothing Then
                    _Txt2Fianca_pven_W = TearOff.Txt2Fianca_pven
                End If
                Return _Txt2Fianca_pven_W
            End Get
        End Property

        Public ReadOnly Property Txt3Fianca_pven() As AggregateParameter
            Get
                If _Txt3Fianca_pven_W Is Nothing Then
                    _Txt3Fianca_pven_W = TearOff.Txt3Fianca_pven
                End If
                Return _Txt3Fianca_pven_W
            End Get
        End Property

        Public ReadOnly Property DataFianca_pven() As AggregateParameter
            Get
                If _DataFianca_pven_W Is Nothing Then
                    _DataFianca_pven_W = TearOff.DataFianca_pven
                End If
                Return _DataFianca_pven_W
            End Get
        End Property

        ''' <summary>
        ''' After the first read and until a reset, this getter does not touch the query. It can
        ''' therefore be read to inspect the parameter without changing the aggregate.
        ''' </summary>
        Public ReadOnly Property ValFianca_pven() As AggregateParameter
            Get
                If _ValFianca_pven_W Is Nothing Then
                    _ValFianca_pven_W = TearOff.ValFianca_pven
                End If
                Return _ValFianca_pven_W
            End Get
        End Property

        Public ReadOnly Property NomeSegIncendio_pven() As AggregateParameter
            Get
                If _NomeSegIncendio_pven_W Is Nothing Then
                    _NomeSegIncendio_pven_W = TearOff.NomeSegIncendio_pven
                End If
                Return _NomeSegIncendio_pven_W
            End Get
        End Property

        Public ReadOnly Property ApoliceSegIncendio_pven() As AggregateParameter
            Get
                If _ApoliceSegIncendio_pven_W Is Nothing Then
                    _ApoliceSegIncendio_pven_W = TearOff.ApoliceSegIncendio_pven
                End If
                Return _ApoliceSegIncendio_pven_W
            End Get
        End Property

        Public ReadOnly Property ValSegIncendio_pven() As AggregateParameter
            Get
                If _ValSegIncendio_pven_W Is Nothing Then
                    _ValSegIncendio_pven_W = TearOff.ValSegIncendio_pven
                End If
                Return _ValSegIncendio_pven_W
            End Get
        End Property

        Public ReadOnly Property DataVencSegIncendio_pven() As AggregateParameter
            Get
                If _DataVencSegIncendio_pven_W Is Nothing Then
                    _DataVencSegIncendio_pven_W = TearOff.DataVencSegIncendio_pven
                End If
                Return _DataVencSegIncendio_pven_W
            End Get
        End Property

        Public ReadOnly Property ContratoCEF_pven() As AggregateParameter
            Get
                If _ContratoCEF_pven_W Is Nothing Then
                    _ContratoCEF_pven_W = TearOff.ContratoCEF_pven
                End If
                Return _ContratoCEF_pven_W
            End Get
        End Property

        ''' <summary>
        ''' HistLanc_pven, HistLancRec_pven and HistLancJurosCorrecao_pven are three separate
        ''' columns. Each has its own cached parameter and is registered separately.
        ''' </summary>
        Public ReadOnly Property HistLanc_pven() As AggregateParameter
            Get
                If _HistLanc_pven_W Is Nothing Then
                    _HistLanc_pven_W = TearOff.HistLanc_pven
                End If
                Return _HistLanc_pven_W
            End Get
        End Property

        Public ReadOnly Property HistLancRec_pven() As AggregateParameter
            Get
                If _HistLancRec_pven_W Is Nothing Then
                    _HistLancRec_pven_W = TearOff.HistLancRec_pven
                End If
                Return _HistLancRec_pven_W
            End Get
        End Property

        Public ReadOnly Property HistLancJurosCorrecao_pven() As AggregateParameter
            Get
                If _HistLancJurosCorrecao_pven_W Is Nothing Then
                    _HistLancJurosCorrecao_pven_W = TearOff.HistLancJurosCorrecao_pven
                End If
                Return _HistLancJurosCorrecao_pven_W
            End Get
        End Property

        Public ReadOnly Property SPEDPisCofins_pven() As AggregateParameter
            Get
                If _SPEDPisCofins_pven_W Is Nothing Then
                    _SPEDPisCofins_pven_W = TearOff.SPEDPisCofins_pven
                End If
                Return _SPEDPisCofins_pven_W
            End Get
        End Property

        Public ReadOnly Property Atividade_pven() As AggregateParameter
            Get
                If _Atividade_pven_W Is Nothing Then
                    _Atividade_pven_W = TearOff.Atividade_pven
                End If
                Return _Atividade_pven_W
            End Get
        End Property

        Public ReadOnly Property DiaRepasse_pven() As AggregateParameter
            Get
                If _DiaRepasse_pven_W Is Nothing Then
                    _DiaRepasse_pven_W = TearOff.DiaRepasse_pven
                End If
                Return _DiaRepasse_pven_W
            End Get
        End Property

        Public ReadOnly Property CobrarImposto_pven() As AggregateParameter
            Get
                If _CobrarImposto_pven_W Is Nothing Then
                    _CobrarImposto_pven_W = TearOff.CobrarImposto_pven
                End If
                Return _CobrarImposto_pven_W
            End Get
        End Property

        Public ReadOnly Property CobrarTaxaAdm_pven() As AggregateParameter
            Get
                If _CobrarTaxaAdm_pven_W Is Nothing Then
                    _CobrarTaxaAdm_pven_W = TearOff.CobrarTaxaAdm_pven
                End If
                Return _CobrarTaxaAdm_pven_W
            End Get
        End Property

        Public ReadOnly Property NumPcb_pven() As AggregateParameter
            Get
                If _NumPcb_pven_W Is Nothing Then
                    _NumPcb_pven_W = TearOff.NumPcb_pven
                End If
                Return _NumPcb_pven_W
            End Get
        End Property

        Public ReadOnly Property UtilizarDescUltimaParc_pven() As AggregateParameter
            Get
                If _UtilizarDescUltimaParc_pven_W Is Nothing Then
                    _UtilizarDescUltimaParc_pven_W = TearOff.UtilizarDescUltimaParc_pven
                End If
                Return _UtilizarDescUltimaParc_pven_W
            End Get
        End Property

        Public ReadOnly Property TipoContrato_pven() As AggregateParameter
            Get
                If _TipoContrato_pven_W Is Nothing Then
                    _TipoContrato_pven_W = TearOff.TipoContrato_pven
                End If
                Return _TipoContrato_pven_W
            End Get
        End Property

        Public ReadOnly Property MetodoAmortizacao_pven() As AggregateParameter
            Get
                If _MetodoAmortizacao_pven_W Is Nothing Then
                    _MetodoAmortizacao_pven_W = TearOff.MetodoAmortizacao_pven
                End If
                Return _MetodoAmortizacao_pven_W
            End Get
        End Property

        Public ReadOnly Property IndicPrecoPreObra_pven() As AggregateParameter
            Get
                If _IndicPrecoPreObra_pven_W Is Nothing Then
                    _IndicPrecoPreObra_pven_W = TearOff.IndicPrecoPreObra_pven
                End If
                Return _IndicPrecoPreObra_pven_W
            End Get
        End Property

        Public ReadOnly Property IndicePrecoPosObra_pven() As AggregateParameter
            Get
                If _IndicePrecoPosObra_pven_W Is Nothing Then
                    _IndicePrecoPosObra_pven_W = TearOff.IndicePrecoPosObra_pven
                End If
                Return _IndicePrecoPosObra_pven_W
            End Get
        End Property

        Public ReadOnly Property JurosAnualPercent_pven() As AggregateParameter
            Get
                If _JurosAnualPercent_pven_W Is Nothing Then
                    _JurosAnualPercent_pven_W = TearOff.JurosAnualPercent_pven
                End If
                Return _JurosAnualPercent_pven_W
            End Get
        End Property

        Public ReadOnly Property AplicacaoJuros_pven() As AggregateParameter
            Get
                If _AplicacaoJuros_pven_W Is Nothing Then
                    _AplicacaoJuros_pven_W = TearOff.AplicacaoJuros_pven
                End If
                Return _AplicacaoJuros_pven_W
            End Get
        End Property

        Public ReadOnly Property TermoReserva_pven() As AggregateParameter
            Get
                If _TermoReserva_pven_W Is Nothing Then
                    _TermoReserva_pven_W = TearOff.TermoReserva_pven
                End If
                Return _TermoReserva_pven_W
            End Get
        End Property

        ''' <summary>
        ''' AggregateClauseReset drops every cached column parameter and then empties the
        ''' query's aggregate list, so the next read of any column property registers a fresh
        ''' parameter. Both halves are needed. Clearing only the cache would leave the old
        ''' parameters in the query, and a later read would add a second one for the same
        ''' column. Flushing only the query would leave the cache holding parameters the query
        ''' no longer has. The getters would then keep returning them without adding them again,
        ''' so those columns would drop out of the next aggregate query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Every _W field must appear in this list. A field left out keeps its cached
            ' parameter across a reset, which gives the cache-without-query case described
            ' above.
            _NumProp_pven_W = Nothing
            _Empresa_pven_W = Nothing
            _Obra_pven_W = Nothing
            _NumPptCliente_pven_W = Nothing
            _CodPesVendedor_pven_W = Nothing
            _ValorTot_pven_W = Nothing
            _Juros_pven_W = Nothing
            _Multa_pven_W = Nothing
            _Desconto_pven_W = Nothing
            _Acrescimo_pven_W = Nothing
            _Periodo_pven_W = Nothing
            _UsrCad_pven_W = Nothing
            _DataCad_pven_W = Nothing
            _UsrAprov_pven_W = Nothing
            _DataAprov_pven_W = Nothing
            _UsrCancel_pven_W = Nothing
            _DataCancel_pven_W = Nothing
            _UsrConf_pven_W = Nothing
            _DataConf_pven_W = Nothing
            _StatusAprov_pven_W = Nothing
            _Status_pven_W = Nothing
            _PlanoIndexador_pven_W = Nothing
            _JurContrato_pven_W = Nothing
            _Adiantamento_pven_W = Nothing
            _ReajusteAnual_pven_W = Nothing
            _GerarResiduo_pven_W = Nothing
            _CarenciaAtraso_pven_W = Nothing
            _RetroagirIdx_pven_W = Nothing
            _DataBaseResiduo_pven_W = Nothing
            _CorrecaoAtr_pven_W = Nothing
            _CorrecaoProRata_pven_W = Nothing
            ' Setting a field that is already Nothing has no effect. Calling AggregateClauseReset
            ' twice in a row, or before any column was read, leaves the cache empty and only
            ' repeats the flush.
            _CobrarTaxaBol_pven_W = Nothing
            _ValProvisaoCurto_pven_W = Nothing
            _ValProvisaoLongo_pven_W = Nothing
            _CarenciaAtrasoCorrecao_pven_W = Nothing
            _AntecipaCorrecao_pven_W = Nothing
            _CobrarJurosRecPosChave_pven_W = Nothing
            _TipoVenda_pven_W = Nothing
            _CodDvg_pven_W = Nothing
            _NumFin_pven_W = Nothing
            _CodHrq_pven_W = Nothing
            ' Once this line runs, the next NumComissao_pven read calls TearOff again. Trace on
            ' one query: read, reset, read gives two registrations in total, and the flush below
            ' removes the first, so the query ends with one.
            _NumComissao_pven_W = Nothing
            _Obs_pven_W = Nothing
            _MultaFracionada_pven_W = Nothing
            _AntecipaJurosLinear_pven_W = Nothing
            _PeriodoMesReajuste_pven_W = Nothing
            _DataProposta_pven_W = Nothing
            _ZerarCorrecaoNegativa_pven_W = Nothing
            _JuroAtrasoMensal_pven_W = Nothing
            _CorrecaoCrescente_pven_W = Nothing
            _CorrecaoAtrasoPerson_pven_W = Nothing
            _JurosAnual_pven_W = Nothing
            _PeriodoMesJuros_pven_W = Nothing
            _AnteciparCorrecaoProxPer_pven_W = Nothing
            _Anexos_pven_W = Nothing
            _PorcOportunidade_pven_W = Nothing
            _AteHabiteSe_pven_W = Nothing
            _RET_pven_W = Nothing
            _NumRet_pven_W = Nothing
            _NumCsf_pven_W = Nothing
            _DataIniContrato_pven_W = Nothing
            _DataFimContrato_pven_W = Nothing
            _TipoFianca_pven_W = Nothing
            _Txt1Fianca_pven_W = Nothing
            _Txt2Fianca_pven_W = Nothing
            _Txt3Fianca_pven_W = Nothing
            _DataFianca_pven_W = Nothing
            _ValFianca_pven_W = Nothing
            _NomeSegIncendio_pven_W = Nothing
            _ApoliceSegIncendio_pven_W = Nothing
            _ValSegIncendio_pven_W = Nothing
            _DataVencSegIncendio_pven_W = Nothing
            _ContratoCEF_pven_W = Nothing
            _HistLanc_pven_W = Nothing
            _HistLancRec_pven_W = Nothing
            _HistLancJurosCorrecao_pven_W = Nothing
            _SPEDPisCofins_pven_W = Nothing
            _Atividade_pven_W = Nothing
            _DiaRepasse_pven_W = Nothing
            _CobrarImposto_pven_W = Nothing
            _CobrarTaxaAdm_pven_W = Nothing
            _NumPcb_pven_W = Nothing
            _UtilizarDescUltimaParc_pven_W = Nothing
            _TipoContrato_pven_W = Nothing
            _MetodoAmortizacao_pven_W = Nothing
            _IndicPrecoPreObra_pven_W = Nothing
            _IndicePrecoPosObra_pven_W = Nothing
            _JurosAnualPercent_pven_W = Nothing
            _AplicacaoJuros_pven_W = Nothing
            ' Nothing reads the cache between these assignments. Their order among themselves
            ' therefore does not affect the result; what matters is that all of them run before
            ' the flush.
            _TermoReserva_pven_W = Nothing
            ' The cache is cleared before this flush. If FlushAggregateParameters throws, the
            ' cache is already empty while the query keeps its old parameters, so a later read
            ' adds a second parameter for the same column. The flush acts on Me._entity.Query,
            ' while the tear-off registers on its clause's _entity.Query. The reset therefore
            ' clears those parameters only when the tear-off was built with this clause.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    End Class

End Class
