' Builds aggregate parameters for the entity's query one column at a time, and caches them so each
' column is registered with the query at most once per reset cycle. Reading a property on
' AggregateClause checks its backing field. When the field is empty, the property asks TearOff,
' whose matching getter constructs a new AggregateParameter from a column name and its Parameters
' entry and adds it to the owning entity's Query. The clause keeps that instance and returns it on
' later reads. AggregateClauseReset clears every cached field and flushes the query's aggregate
' parameters, so the next reads start a fresh round of registrations.
#Region "Namespaces"
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _HistoricoProvDescFunc
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' The value is fetched lazily. The first read goes through TearOff, which registers the
        ''' parameter with the query, and the result then serves every later read until
        ''' AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property DataCad_PDFunc() As AggregateParameter
            Get
                ' This Nothing test is the only thing that prevents a second registration. For
                ' example, three reads in a row register one parameter, not three, because the
                ' second and third reads skip the TearOff call.
                If _DataCad_PDFunc_W Is Nothing Then
                    ' Assigning the TearOff result here both constructs the parameter and
                    ' registers it with the entity's query in a single step.
                    _DataCad_PDFunc_W = TearOff.DataCad_PDFunc
                End If
                ' Every read within one reset cycle returns the same cached instance, so whatever
                ' a caller sets on it stays visible on the next read.
                Return _DataCad_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This follows the same pattern as DataCad_PDFunc. A read after AggregateClauseReset finds
        ''' the field cleared and registers a brand-new parameter instead of reusing the earlier
        ''' one.
        ''' </summary>
        Public ReadOnly Property CodEntidade_PDFunc() As AggregateParameter
            Get
                ' The backing field starts as Nothing, so the first read after construction or
                ' after a reset always takes this branch.
                If _CodEntidade_PDFunc_W Is Nothing Then
                    _CodEntidade_PDFunc_W = TearOff.CodEntidade_PDFunc
                End If
                Return _CodEntidade_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this property changes the entity's query the first time it is read. Even
        ''' inspecting it, for example in a debugger watch, adds an aggregate parameter.
        ''' </summary>
        Public ReadOnly Property Cap_PDFunc() As AggregateParameter
            Get
                If _Cap_PDFunc_W Is Nothing Then
                    _Cap_PDFunc_W = TearOff.Cap_PDFunc
                End If
                Return _Cap_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The matching TearOff getter appears in the nested class below. That getter is what
        ''' touches the query; this property only decides whether to call it.
        ''' </summary>
        Public ReadOnly Property UsrAlt_PDFunc() As AggregateParameter
            Get
                If _UsrAlt_PDFunc_W Is Nothing Then
                    _UsrAlt_PDFunc_W = TearOff.UsrAlt_PDFunc
                End If
                Return _UsrAlt_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' If this backing field were set to Nothing without flushing the query, the next read
        ''' would register a second parameter for this column while the first one stayed in the
        ''' query.
        ''' </summary>
        Public ReadOnly Property DataAlt_PDFunc() As AggregateParameter
            Get
                If _DataAlt_PDFunc_W Is Nothing Then
                    _DataAlt_PDFunc_W = TearOff.DataAlt_PDFunc
                End If
                Return _DataAlt_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this property has the same registration side effect as the others. Read it only
        ''' when the column should take part in the aggregate query.
        ''' </summary>
        Public ReadOnly Property Retencao_PDFunc() As AggregateParameter
            Get
                If _Retencao_PDFunc_W Is Nothing Then
                    _Retencao_PDFunc_W = TearOff.Retencao_PDFunc
                End If
                Return _Retencao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The value is cached per clause instance. Two separate AggregateClause objects would each
        ''' call TearOff once and each register their own parameter.
        ''' </summary>
        Public ReadOnly Property CodTv_PDFunc() As AggregateParameter
            Get
                If _CodTv_PDFunc_W Is Nothing Then
                    _CodTv_PDFunc_W = TearOff.CodTv_PDFunc
                End If
                Return _CodTv_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property is lazy like its neighbours. Nothing reaches the query for this column
        ''' unless this property, or the TearOff getter directly, is read.
        ''' </summary>
        Public ReadOnly Property CodPesFav_PDFunc() As AggregateParameter
            Get
                If _CodPesFav_PDFunc_W Is Nothing Then
                    _CodPesFav_PDFunc_W = TearOff.CodPesFav_PDFunc
                End If
                Return _CodPesFav_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the parameter and later reads are pure field reads. This
        ''' property holds no other state.
        ''' </summary>
        Public ReadOnly Property ChequeNominal_PDFunc() As AggregateParameter
            Get
                If _ChequeNominal_PDFunc_W Is Nothing Then
                    _ChequeNominal_PDFunc_W = TearOff.ChequeNominal_PDFunc
                End If
                Return _ChequeNominal_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The cached instance is tied to the field name _DiasTrab_PDFunc_W. AggregateClauseReset
        ''' must clear that same field, or a reset would leave a parameter that the query no longer
        ''' holds.
        ''' </summary>
        Public ReadOnly Property DiasTrab_PDFunc() As AggregateParameter
            Get
                If _DiasTrab_PDFunc_W Is Nothing Then
                    _DiasTrab_PDFunc_W = TearOff.DiasTrab_PDFunc
                End If
                Return _DiasTrab_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property follows the same pattern of checking the cache, calling TearOff on a miss,
        ''' storing the result and returning it.
        ''' </summary>
        Public ReadOnly Property CodEventoRes_PDFunc() As AggregateParameter
            Get
                If _CodEventoRes_PDFunc_W Is Nothing Then
                    _CodEventoRes_PDFunc_W = TearOff.CodEventoRes_PDFunc
                End If
                Return _CodEventoRes_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' No check is made on the TearOff result. Whatever the tear-off getter returns is cached
        ''' and returned as is.
        ''' </summary>
        Public ReadOnly Property CodEventoPonto_PDFunc() As AggregateParameter
            Get
                If _CodEventoPonto_PDFunc_W Is Nothing Then
                    _CodEventoPonto_PDFunc_W = TearOff.CodEventoPonto_PDFunc
                End If
                Return _CodEventoPonto_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property is registered on first read and reused until AggregateClauseReset clears
        ''' it.
        ''' </summary>
        Public ReadOnly Property Anexos_PDFunc() As AggregateParameter
            Get
                If _Anexos_PDFunc_W Is Nothing Then
                    _Anexos_PDFunc_W = TearOff.Anexos_PDFunc
                End If
                Return _Anexos_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this property after a reset yields a different AggregateParameter object from
        ''' the one returned before the reset.
        ''' </summary>
        Public ReadOnly Property Salario_PDFunc() As AggregateParameter
            Get
                If _Salario_PDFunc_W Is Nothing Then
                    _Salario_PDFunc_W = TearOff.Salario_PDFunc
                End If
                Return _Salario_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The caching here works per column. Reading this property does not register any other
        ''' column.
        ''' </summary>
        Public ReadOnly Property Natureza_PDFunc() As AggregateParameter
            Get
                If _Natureza_PDFunc_W Is Nothing Then
                    _Natureza_PDFunc_W = TearOff.Natureza_PDFunc
                End If
                Return _Natureza_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The first read registers this column's parameter and later reads return the cached one.
        ''' </summary>
        Public ReadOnly Property NumProcINSS_PDFunc() As AggregateParameter
            Get
                If _NumProcINSS_PDFunc_W Is Nothing Then
                    _NumProcINSS_PDFunc_W = TearOff.NumProcINSS_PDFunc
                End If
                Return _NumProcINSS_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property behaves the same as NumProcINSS_PDFunc: the backing field is filled once
        ''' per reset cycle.
        ''' </summary>
        Public ReadOnly Property NumProcIRRF_PDFunc() As AggregateParameter
            Get
                If _NumProcIRRF_PDFunc_W Is Nothing Then
                    _NumProcIRRF_PDFunc_W = TearOff.NumProcIRRF_PDFunc
                End If
                Return _NumProcIRRF_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property uses the same lazy registration, keyed on its own backing field.
        ''' </summary>
        Public ReadOnly Property NumProcFGTS_PDFunc() As AggregateParameter
            Get
                If _NumProcFGTS_PDFunc_W Is Nothing Then
                    _NumProcFGTS_PDFunc_W = TearOff.NumProcFGTS_PDFunc
                End If
                Return _NumProcFGTS_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The first read calls TearOff, which adds the parameter to the entity's query. Later
        ''' reads return the stored instance.
        ''' </summary>
        Public ReadOnly Property VerbaIrrfPlr_PDFunc() As AggregateParameter
            Get
                If _VerbaIrrfPlr_PDFunc_W Is Nothing Then
                    _VerbaIrrfPlr_PDFunc_W = TearOff.VerbaIrrfPlr_PDFunc
                End If
                Return _VerbaIrrfPlr_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property is cached until AggregateClauseReset. A reset followed by a read registers
        ''' one new parameter for this column.
        ''' </summary>
        Public ReadOnly Property DiasHoras_PDFunc() As AggregateParameter
            Get
                If _DiasHoras_PDFunc_W Is Nothing Then
                    _DiasHoras_PDFunc_W = TearOff.DiasHoras_PDFunc
                End If
                Return _DiasHoras_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property uses lazy registration through TearOff, and the result is kept in the
        ''' matching _W field.
        ''' </summary>
        Public ReadOnly Property CodIncINSS_PDFunc() As AggregateParameter
            Get
                If _CodIncINSS_PDFunc_W Is Nothing Then
                    _CodIncINSS_PDFunc_W = TearOff.CodIncINSS_PDFunc
                End If
                Return _CodIncINSS_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property follows the same cache-then-TearOff path. Its registration happens only on
        ''' the first read.
        ''' </summary>
        Public ReadOnly Property CodIncIRRF_PDFunc() As AggregateParameter
            Get
                If _CodIncIRRF_PDFunc_W Is Nothing Then
                    _CodIncIRRF_PDFunc_W = TearOff.CodIncIRRF_PDFunc
                End If
                Return _CodIncIRRF_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property registers on first access. Later reads return the same AggregateParameter.
        ''' </summary>
        Public ReadOnly Property CodIncFGTS_PDFunc() As AggregateParameter
            Get
                If _CodIncFGTS_PDFunc_W Is Nothing Then
                    _CodIncFGTS_PDFunc_W = TearOff.CodIncFGTS_PDFunc
                End If
                Return _CodIncFGTS_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The check for Nothing keeps this column from being added twice within one reset cycle.
        ''' </summary>
        Public ReadOnly Property ExtensaoDecisao_PDFunc() As AggregateParameter
            Get
                If _ExtensaoDecisao_PDFunc_W Is Nothing Then
                    _ExtensaoDecisao_PDFunc_W = TearOff.ExtensaoDecisao_PDFunc
                End If
                Return _ExtensaoDecisao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property is cached and registered on first read, and cleared by
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property InicioValidade_PDFunc() As AggregateParameter
            Get
                If _InicioValidade_PDFunc_W Is Nothing Then
                    _InicioValidade_PDFunc_W = TearOff.InicioValidade_PDFunc
                End If
                Return _InicioValidade_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property follows the same pattern as InicioValidade_PDFunc, with its own backing
        ''' field.
        ''' </summary>
        Public ReadOnly Property TerminoValidade_PDFunc() As AggregateParameter
            Get
                If _TerminoValidade_PDFunc_W Is Nothing Then
                    _TerminoValidade_PDFunc_W = TearOff.TerminoValidade_PDFunc
                End If
                Return _TerminoValidade_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property is lazily created through TearOff and reused afterwards.
        ''' </summary>
        Public ReadOnly Property DiasTrabDescFolha_PDFunc() As AggregateParameter
            Get
                If _DiasTrabDescFolha_PDFunc_W Is Nothing Then
                    _DiasTrabDescFolha_PDFunc_W = TearOff.DiasTrabDescFolha_PDFunc
                End If
                Return _DiasTrabDescFolha_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The first read registers this column's parameter and later reads return it unchanged.
        ''' </summary>
        Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As AggregateParameter
            Get
                If _DiasTrabDescAdiant_PDFunc_W Is Nothing Then
                    _DiasTrabDescAdiant_PDFunc_W = TearOff.DiasTrabDescAdiant_PDFunc
                End If
                Return _DiasTrabDescAdiant_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property is cached per reset cycle in the same way as the other DiasTrabDesc
        ''' columns.
        ''' </summary>
        Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As AggregateParameter
            Get
                If _DiasTrabDescRescisao_PDFunc_W Is Nothing Then
                    _DiasTrabDescRescisao_PDFunc_W = TearOff.DiasTrabDescRescisao_PDFunc
                End If
                Return _DiasTrabDescRescisao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The first access adds the parameter to the query, and the instance is then reused.
        ''' </summary>
        Public ReadOnly Property CapEstorno_PDFunc() As AggregateParameter
            Get
                If _CapEstorno_PDFunc_W Is Nothing Then
                    _CapEstorno_PDFunc_W = TearOff.CapEstorno_PDFunc
                End If
                Return _CapEstorno_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property uses lazy creation through TearOff and clears only through
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Observacao_PDFunc() As AggregateParameter
            Get
                If _Observacao_PDFunc_W Is Nothing Then
                    _Observacao_PDFunc_W = TearOff.Observacao_PDFunc
                End If
                Return _Observacao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property registers once per reset cycle, and its backing field holds the instance.
        ''' </summary>
        Public ReadOnly Property DataInicio_PDFunc() As AggregateParameter
            Get
                If _DataInicio_PDFunc_W Is Nothing Then
                    _DataInicio_PDFunc_W = TearOff.DataInicio_PDFunc
                End If
                Return _DataInicio_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property follows the same cache-on-first-read pattern as DataInicio_PDFunc.
        ''' </summary>
        Public ReadOnly Property DataTermino_PDFunc() As AggregateParameter
            Get
                If _DataTermino_PDFunc_W Is Nothing Then
                    _DataTermino_PDFunc_W = TearOff.DataTermino_PDFunc
                End If
                Return _DataTermino_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The first read calls TearOff and stores the result, and later reads skip the call.
        ''' </summary>
        Public ReadOnly Property Acao_PDFunc() As AggregateParameter
            Get
                If _Acao_PDFunc_W Is Nothing Then
                    _Acao_PDFunc_W = TearOff.Acao_PDFunc
                End If
                Return _Acao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property is registered at most once between resets when it is read through this
        ''' property.
        ''' </summary>
        Public ReadOnly Property CodEvento_PDFunc() As AggregateParameter
            Get
                If _CodEvento_PDFunc_W Is Nothing Then
                    _CodEvento_PDFunc_W = TearOff.CodEvento_PDFunc
                End If
                Return _CodEvento_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property uses lazy registration. The instance is kept in _Alocacao_PDFunc_W.
        ''' </summary>
        Public ReadOnly Property Alocacao_PDFunc() As AggregateParameter
            Get
                If _Alocacao_PDFunc_W Is Nothing Then
                    _Alocacao_PDFunc_W = TearOff.Alocacao_PDFunc
                End If
                Return _Alocacao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This property follows the same pattern. Clearing its field without a flush would lead to
        ''' a second registration.
        ''' </summary>
        Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As AggregateParameter
            Get
                If _AlocacaoDiasTrabDesc_PDFunc_W Is Nothing Then
                    _AlocacaoDiasTrabDesc_PDFunc_W = TearOff.AlocacaoDiasTrabDesc_PDFunc
                End If
                Return _AlocacaoDiasTrabDesc_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the parameter and later reads return the cached one.
        ''' </summary>
        Public ReadOnly Property TipoHistorico_PDFunc() As AggregateParameter
            Get
                If _TipoHistorico_PDFunc_W Is Nothing Then
                    _TipoHistorico_PDFunc_W = TearOff.TipoHistorico_PDFunc
                End If
                Return _TipoHistorico_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last cached column property in this file, and it behaves like every other
        ''' property in this clause.
        ''' </summary>
        Public ReadOnly Property IncImp_PDFunc() As AggregateParameter
            Get
                If _IncImp_PDFunc_W Is Nothing Then
                    _IncImp_PDFunc_W = TearOff.IncImp_PDFunc
                End If
                Return _IncImp_PDFunc_W
            End Get
        End Property

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The constructor keeps the owning clause so that each getter can reach the entity's
            ''' Query through it. The tear-off holds no query reference of its own.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' If this link were not stored, every getter below would throw a
                ' NullReferenceException at Me._clause._entity.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the clause properties, these getters do no caching. Each read builds and
            ''' registers a new parameter, so reading Num_PDFunc twice adds two parameters to the
            ''' query.
            ''' </summary>
            Public ReadOnly Property Num_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					' The string literal is the column name the parameter carries, and it must
					' stay in step with the Parameters entry on the same line.
					where = New AggregateParameter("Num_PDFunc", Parameters.Num_PDFunc)
                    ' Registration happens before the return, so the caller receives an object
                    ' that has already been added to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter follows the same uncached pattern: every read constructs a parameter for
            ''' CodProvDesc_PDFunc and registers it.
            ''' </summary>
            Public ReadOnly Property CodProvDesc_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("CodProvDesc_PDFunc", Parameters.CodProvDesc_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A new parameter is created on each read. Repeated reads add repeated entries.
            ''' </summary>
            Public ReadOnly Property NumCapRH_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("NumCapRH_PDFunc", Parameters.NumCapRH_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter builds the parameter from the literal column name and the matching
            ''' Parameters entry, then adds it to the query.
            ''' </summary>
            Public ReadOnly Property CodEmp_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("CodEmp_PDFunc", Parameters.CodEmp_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each access registers a fresh parameter for this column.
            ''' </summary>
            Public ReadOnly Property Descricao_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("Descricao_PDFunc", Parameters.Descricao_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter is uncached, so reading it has a side effect every time.
            ''' </summary>
            Public ReadOnly Property Tipo_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("Tipo_PDFunc", Parameters.Tipo_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The name string and the Parameters entry must refer to the same column, or the
            ''' parameter's name and definition disagree.
            ''' </summary>
            Public ReadOnly Property TipoCalculo_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("TipoCalculo_PDFunc", Parameters.TipoCalculo_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read registers a new parameter, and the caller receives the object just added.
            ''' </summary>
            Public ReadOnly Property QtdeValor_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("QtdeValor_PDFunc", Parameters.QtdeValor_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter follows the same construct-then-register pattern as the other tear-off
            ''' getters.
            ''' </summary>
            Public ReadOnly Property Porcentual_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("Porcentual_PDFunc", Parameters.Porcentual_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter creates and registers a parameter on every read.
            ''' </summary>
            Public ReadOnly Property BaseCalculo_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("BaseCalculo_PDFunc", Parameters.BaseCalculo_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter has no backing field here, so nothing stops repeated registration.
            ''' </summary>
            Public ReadOnly Property HoraExtraDSR_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("HoraExtraDSR_PDFunc", Parameters.HoraExtraDSR_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter builds and adds a parameter for PorcDSR_PDFunc on each access.
            ''' </summary>
            Public ReadOnly Property PorcDSR_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("PorcDSR_PDFunc", Parameters.PorcDSR_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter follows the same pattern. The column name literal matches the property
            ''' name.
            ''' </summary>
            Public ReadOnly Property RAIS_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("RAIS_PDFunc", Parameters.RAIS_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read constructs a parameter and adds it to the query.
            ''' </summary>
            Public ReadOnly Property CategDirf_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("CategDirf_PDFunc", Parameters.CategDirf_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter registers a new parameter every time it is read.
            ''' </summary>
            Public ReadOnly Property Rescisao_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("Rescisao_PDFunc", Parameters.Rescisao_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter uses the same uncached construction and registration.
            ''' </summary>
            Public ReadOnly Property Irrf_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("Irrf_PDFunc", Parameters.Irrf_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each access creates and registers a fresh parameter.
            ''' </summary>
            Public ReadOnly Property Inss_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("Inss_PDFunc", Parameters.Inss_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter follows the same pattern as Inss_PDFunc and Irrf_PDFunc.
            ''' </summary>
            Public ReadOnly Property Fgts_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("Fgts_PDFunc", Parameters.Fgts_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A new parameter is registered per read.
            ''' </summary>
            Public ReadOnly Property DecTerceiro_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("DecTerceiro_PDFunc", Parameters.DecTerceiro_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter constructs and registers a parameter on each access.
            ''' </summary>
            Public ReadOnly Property Ferias_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("Ferias_PDFunc", Parameters.Ferias_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter is uncached and has a side effect on the query every time.
            ''' </summary>
            Public ReadOnly Property PensaoAl_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("PensaoAl_PDFunc", Parameters.PensaoAl_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter follows the same construct-then-register pattern.
            ''' </summary>
            Public ReadOnly Property ContSindical_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("ContSindical_PDFunc", Parameters.ContSindical_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds a new parameter for this column.
            ''' </summary>
            Public ReadOnly Property BaseAdtoQuinz_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("BaseAdtoQuinz_PDFunc", Parameters.BaseAdtoQuinz_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter creates the parameter, registers it and returns it.
            ''' </summary>
            Public ReadOnly Property AtInat_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("AtInat_PDFunc", Parameters.AtInat_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter follows the same uncached pattern as the other Verba getters.
            ''' </summary>
            Public ReadOnly Property VerbaIrrf_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("VerbaIrrf_PDFunc", Parameters.VerbaIrrf_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read registers a new parameter.
            ''' </summary>
            Public ReadOnly Property VerbaDec_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("VerbaDec_PDFunc", Parameters.VerbaDec_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter constructs and adds a parameter per access.
            ''' </summary>
            Public ReadOnly Property VerbaInss_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("VerbaInss_PDFunc", Parameters.VerbaInss_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter follows the same pattern, with no caching at this level.
            ''' </summary>
            Public ReadOnly Property Fixo_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("Fixo_PDFunc", Parameters.Fixo_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read creates and registers a parameter.
            ''' </summary>
            Public ReadOnly Property ValorLimite_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("ValorLimite_PDFunc", Parameters.ValorLimite_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter follows the same construct-then-register pattern.
            ''' </summary>
            Public ReadOnly Property ValorExterno_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("ValorExterno_PDFunc", Parameters.ValorExterno_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each access adds a fresh parameter to the query.
            ''' </summary>
            Public ReadOnly Property Instituto_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("Instituto_PDFunc", Parameters.Instituto_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter is uncached, and its registration happens on every read.
            ''' </summary>
            Public ReadOnly Property UsrCad_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("UsrCad_PDFunc", Parameters.UsrCad_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The DataCad_PDFunc property on AggregateClause calls this getter once and caches the
            ''' result. Reading this getter directly bypasses that cache.
            ''' </summary>
            Public ReadOnly Property DataCad_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("DataCad_PDFunc", Parameters.DataCad_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter is reached through the clause's CodEntidade_PDFunc property on a cache
            ''' miss.
            ''' </summary>
            Public ReadOnly Property CodEntidade_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("CodEntidade_PDFunc", Parameters.CodEntidade_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause's Cap_PDFunc property reaches this getter only when its backing field is
            ''' Nothing.
            ''' </summary>
            Public ReadOnly Property Cap_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("Cap_PDFunc", Parameters.Cap_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause's UsrAlt_PDFunc property reaches this getter on its first read after
            ''' construction or a reset.
            ''' </summary>
            Public ReadOnly Property UsrAlt_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter
					where = New AggregateParameter("UsrAlt_PDFunc", Parameters.UsrAlt_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This field is set in the constructor above and read by every getter. It is the
            ''' tear-off's only route to the entity's Query.
            ''' </summary>
            Dim _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' The method returns the clause to its starting state by clearing every cached parameter
		''' field and flushing the entity's aggregate parameters. For example, if DataCad_PDFunc is
		''' read, the clause is reset, and it is read again, the result is one registration, a
		''' flush, then one new registration.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Clearing a field is what makes the matching clause property call TearOff again on its
		' next read.
		_Num_PDFunc_W = Nothing
		_CodProvDesc_PDFunc_W = Nothing
		_NumCapRH_PDFunc_W = Nothing
		_CodEmp_PDFunc_W = Nothing
		_Descricao_PDFunc_W = Nothing
		_Tipo_PDFunc_W = Nothing
		_TipoCalculo_PDFunc_W = Nothing
		_QtdeValor_PDFunc_W = Nothing
		_Porcentual_PDFunc_W = Nothing
		_BaseCalculo_PDFunc_W = Nothing
		_HoraExtraDSR_PDFunc_W = Nothing
		_PorcDSR_PDFunc_W = Nothing
		_RAIS_PDFunc_W = Nothing
		_CategDirf_PDFunc_W = Nothing
		_Rescisao_PDFunc_W = Nothing
		_Irrf_PDFunc_W = Nothing
		_Inss_PDFunc_W = Nothing
		' Each assignment is independent of the others, so their order within this block does not
		' affect the result.
		_Fgts_PDFunc_W = Nothing
		_DecTerceiro_PDFunc_W = Nothing
		_Ferias_PDFunc_W = Nothing
		_PensaoAl_PDFunc_W = Nothing
		_ContSindical_PDFunc_W = Nothing
		_BaseAdtoQuinz_PDFunc_W = Nothing
		_AtInat_PDFunc_W = Nothing
		_VerbaIrrf_PDFunc_W = Nothing
		_VerbaDec_PDFunc_W = Nothing
		_VerbaInss_PDFunc_W = Nothing
		_Fixo_PDFunc_W = Nothing
		_ValorLimite_PDFunc_W = Nothing
		_ValorExterno_PDFunc_W = Nothing
		_Instituto_PDFunc_W = Nothing
		_UsrCad_PDFunc_W = Nothing
		_DataCad_PDFunc_W = Nothing
		_CodEntidade_PDFunc_W = Nothing
		_Cap_PDFunc_W = Nothing
		_UsrAlt_PDFunc_W = Nothing
		_DataAlt_PDFunc_W = Nothing
		' Every cached column field must appear in this list. A field left out would survive the
		' reset while the query is flushed.
		_Retencao_PDFunc_W = Nothing
		_CodTv_PDFunc_W = Nothing
		_CodPesFav_PDFunc_W = Nothing
		_ChequeNominal_PDFunc_W = Nothing
		_DiasTrab_PDFunc_W = Nothing
		_CodEventoRes_PDFunc_W = Nothing
		_CodEventoPonto_PDFunc_W = Nothing
		_Anexos_PDFunc_W = Nothing
		_Salario_PDFunc_W = Nothing
		_Natureza_PDFunc_W = Nothing
		_NumProcINSS_PDFunc_W = Nothing
		_NumProcIRRF_PDFunc_W = Nothing
		_NumProcFGTS_PDFunc_W = Nothing
		_VerbaIrrfPlr_PDFunc_W = Nothing
		_DiasHoras_PDFunc_W = Nothing
		_CodIncINSS_PDFunc_W = Nothing
		_CodIncIRRF_PDFunc_W = Nothing
		_CodIncFGTS_PDFunc_W = Nothing
		_ExtensaoDecisao_PDFunc_W = Nothing
		_InicioValidade_PDFunc_W = Nothing
		' These assignments only drop the clause's references. The query's own list is handled by
		' the flush at the end.
		_TerminoValidade_PDFunc_W = Nothing
		_DiasTrabDescFolha_PDFunc_W = Nothing
		_DiasTrabDescAdiant_PDFunc_W = Nothing
		_DiasTrabDescRescisao_PDFunc_W = Nothing
		_CapEstorno_PDFunc_W = Nothing
		_Observacao_PDFunc_W = Nothing
		_DataInicio_PDFunc_W = Nothing
		_DataTermino_PDFunc_W = Nothing
		_Acao_PDFunc_W = Nothing
		_CodEvento_PDFunc_W = Nothing
		_Alocacao_PDFunc_W = Nothing
		_AlocacaoDiasTrabDesc_PDFunc_W = Nothing
		_TipoHistorico_PDFunc_W = Nothing
		_IncImp_PDFunc_W = Nothing
		' The flush runs after the fields are cleared, so the cache and the query are emptied
		' together. If only the fields were cleared, a later read would add another parameter
		' alongside the one already registered.
		_entity.Query.FlushAggregateParameters()

		End Sub

	End Class
#End Region	

End Class
