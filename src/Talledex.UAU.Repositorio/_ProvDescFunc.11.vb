' Gives an entity's query one aggregate parameter per column, through two nested classes.
' AggregateClause keeps one field per column. On the first read of a column's property it fills
' that field from TearOff, then returns the stored object until AggregateClauseReset clears every
' field and flushes the query's aggregate parameters. TearOffAggregateParameter holds a clause. On
' every property read it builds a new AggregateParameter from a column name and that column's
' entry in Parameters, and adds it to the query reached through the clause's entity. So a clause
' property yields one object per column between resets, while a TearOffAggregateParameter property
' yields one per read.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL



Partial Public MustInherit Class _ProvDescFunc
    Inherits SqlClientEntity

#Region "AggregateClause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Starts every column's aggregate parameter over. The cached field of each column is
        ''' set back to Nothing, and then the entity's query is told to flush its aggregate
        ''' parameters. Both halves belong together. Clearing only the fields lets the next
        ''' property read build a new parameter while the query still holds the earlier ones.
        ''' Flushing only the query leaves the properties returning cached objects that came
        ''' from before the flush.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Every cached field in this class must be listed here. A field left out would
            ' survive the reset, and its property would keep returning the old parameter after
            ' the query has been flushed.
            Me._CodProvDesc_PDFunc_W = Nothing
            ' Each assignment here touches only its own field, so their order among themselves
            ' makes no difference. What matters is that all of them finish before the flush call
            ' below.
            Me._NumCapRH_PDFunc_W = Nothing
            Me._Descricao_PDFunc_W = Nothing
            Me._Tipo_PDFunc_W = Nothing
            Me._TipoCalculo_PDFunc_W = Nothing
            Me._QtdeValor_PDFunc_W = Nothing
            Me._Porcentual_PDFunc_W = Nothing
            Me._BaseCalculo_PDFunc_W = Nothing
            Me._HoraExtraDSR_PDFunc_W = Nothing
            Me._PorcDSR_PDFunc_W = Nothing
            Me._RAIS_PDFunc_W = Nothing
            Me._CategDirf_PDFunc_W = Nothing
            Me._Rescisao_PDFunc_W = Nothing
            Me._Irrf_PDFunc_W = Nothing
            Me._Inss_PDFunc_W = Nothing
            Me._Fgts_PDFunc_W = Nothing
            Me._DecTerceiro_PDFunc_W = Nothing
            Me._Ferias_PDFunc_W = Nothing
            Me._PensaoAl_PDFunc_W = Nothing
            Me._ContSindical_PDFunc_W = Nothing
            Me._BaseAdtoQuinz_PDFunc_W = Nothing
            Me._AtInat_PDFunc_W = Nothing
            ' VerbaIrrf_PDFunc and VerbaIrrfPlr_PDFunc have separate fields, as do the VerbaDec
            ' and VerbaInss columns next to it. Clearing one never clears another, so each needs
            ' its own line in this run.
            Me._VerbaIrrf_PDFunc_W = Nothing
            Me._VerbaDec_PDFunc_W = Nothing
            Me._VerbaInss_PDFunc_W = Nothing
            Me._Fixo_PDFunc_W = Nothing
            Me._ValorLimite_PDFunc_W = Nothing
            Me._ValorExterno_PDFunc_W = Nothing
            Me._Instituto_PDFunc_W = Nothing
            Me._UsrCad_PDFunc_W = Nothing
            Me._DataCad_PDFunc_W = Nothing
            Me._CodEntidade_PDFunc_W = Nothing
            ' Cap_PDFunc's field is distinct from CapEstorno_PDFunc's, cleared further down. The
            ' shared prefix does not make one assignment cover both.
            Me._Cap_PDFunc_W = Nothing
            Me._UsrAlt_PDFunc_W = Nothing
            Me._DataAlt_PDFunc_W = Nothing
            Me._Retencao_PDFunc_W = Nothing
            Me._CodTv_PDFunc_W = Nothing
            Me._CodPesFav_PDFunc_W = Nothing
            Me._ChequeNominal_PDFunc_W = Nothing
            Me._DiasTrab_PDFunc_W = Nothing
            Me._CodEventoRes_PDFunc_W = Nothing
            Me._Anexos_PDFunc_W = Nothing
            Me._Salario_PDFunc_W = Nothing
            Me._NumProcINSS_PDFunc_W = Nothing
            Me._NumProcIRRF_PDFunc_W = Nothing
            Me._NumProcFGTS_PDFunc_W = Nothing
            Me._VerbaIrrfPlr_PDFunc_W = Nothing
            Me._DiasHoras_PDFunc_W = Nothing
            Me._CodIncINSS_PDFunc_W = Nothing
            Me._CodIncIRRF_PDFunc_W = Nothing
            Me._CodIncFGTS_PDFunc_W = Nothing
            Me._ExtensaoDecisao_PDFunc_W = Nothing
            Me._InicioValidade_PDFunc_W = Nothing
            Me._TerminoValidade_PDFunc_W = Nothing
            Me._DiasTrabDescFolha_PDFunc_W = Nothing
            Me._DiasTrabDescAdiant_PDFunc_W = Nothing
            Me._DiasTrabDescRescisao_PDFunc_W = Nothing
            Me._CapEstorno_PDFunc_W = Nothing
            Me._Observacao_PDFunc_W = Nothing
            Me._CodEmp_PDFunc_W = Nothing
            Me._CodEventoPonto_PDFunc_W = Nothing
            Me._Natureza_PDFunc_W = Nothing
            Me._Alocacao_PDFunc_W = Nothing
            ' Alocacao_PDFunc and AlocacaoDiasTrabDesc_PDFunc are cleared one after the other,
            ' each on its own line. Leaving either out would keep that one column's cached object
            ' across the reset.
            Me._AlocacaoDiasTrabDesc_PDFunc_W = Nothing
            Me._IncImp_PDFunc_W = Nothing

            ' This runs after all the fields are cleared, so when the method returns, no
            ' property still holds a parameter from before the reset. If this call throws, the
            ' fields are already Nothing while the query keeps whatever it held. The next
            ' property reads then create new parameters next to the old ones.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Lazily created and cached. The first read takes the parameter from TearOff and
        ''' stores it. Later reads return that same object until AggregateClauseReset sets the
        ''' field back to Nothing. The check and the assignment are not synchronized, so two
        ''' threads reading this for the first time together can each get a different object.
        ''' </summary>
        Public ReadOnly Property RAIS_PDFunc() As AggregateParameter
            Get
                ' Nothing is the only "not yet created" marker. Setting the field to Nothing
                ' anywhere other than AggregateClauseReset makes the next read fetch a new
                ' parameter without the query being flushed first.
                If Me._RAIS_PDFunc_W Is Nothing Then
                    ' Whatever TearOff returns is stored as it is. If that were Nothing, the field
                    ' would stay Nothing and every later read would go back to TearOff, so nothing
                    ' would be cached for this column.
                    Me._RAIS_PDFunc_W = TearOff.RAIS_PDFunc
                End If
                ' Callers can rely on getting the same object from repeated reads between
                ' resets. So changes made through one reference show up through the other.
                Return Me._RAIS_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Between two resets, reading this three times consults TearOff on the first read only.
        ''' The second and third reads find the field already set and return that same object.
        ''' </summary>
        Public ReadOnly Property CategDirf_PDFunc() As AggregateParameter
            Get
                If Me._CategDirf_PDFunc_W Is Nothing Then
                    Me._CategDirf_PDFunc_W = TearOff.CategDirf_PDFunc
                End If
                Return Me._CategDirf_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Rescisao_PDFunc keeps its own field, so reading it fills no other column's field. The
        ''' first read of Irrf_PDFunc or any other column still goes to TearOff.
        ''' </summary>
        Public ReadOnly Property Rescisao_PDFunc() As AggregateParameter
            Get
                If Me._Rescisao_PDFunc_W Is Nothing Then
                    Me._Rescisao_PDFunc_W = TearOff.Rescisao_PDFunc
                End If
                Return Me._Rescisao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Trace: read Irrf_PDFunc, call AggregateClauseReset, then read Irrf_PDFunc again. TearOff
        ''' is consulted twice, and the two reads return different objects. The first of them dates
        ''' from before the flush.
        ''' </summary>
        Public ReadOnly Property Irrf_PDFunc() As AggregateParameter
            Get
                If Me._Irrf_PDFunc_W Is Nothing Then
                    Me._Irrf_PDFunc_W = TearOff.Irrf_PDFunc
                End If
                Return Me._Irrf_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' A direct read of the TearOffAggregateParameter property of the same name builds a new
        ''' object each time. So it never hands back the object cached here, even between resets.
        ''' </summary>
        Public ReadOnly Property Inss_PDFunc() As AggregateParameter
            Get
                If Me._Inss_PDFunc_W Is Nothing Then
                    Me._Inss_PDFunc_W = TearOff.Inss_PDFunc
                End If
                ' The field is read again here instead of a local copy. If another thread resets
                ' the clause between the assignment above and this line, the getter returns
                ' Nothing.
                Return Me._Inss_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Only a read that finds the field Nothing calls TearOff. Once the field is set, later
        ''' reads do nothing but check and return it, so an exception from TearOff can only come on
        ''' such a read.
        ''' </summary>
        Public ReadOnly Property Fgts_PDFunc() As AggregateParameter
            Get
                If Me._Fgts_PDFunc_W Is Nothing Then
                    Me._Fgts_PDFunc_W = TearOff.Fgts_PDFunc
                End If
                Return Me._Fgts_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Like the other clause properties, DecTerceiro_PDFunc has no setter. Its cached object is
        ''' dropped only by AggregateClauseReset, which drops every column's object at once, not
        ''' this one alone.
        ''' </summary>
        Public ReadOnly Property DecTerceiro_PDFunc() As AggregateParameter
            Get
                If Me._DecTerceiro_PDFunc_W Is Nothing Then
                    Me._DecTerceiro_PDFunc_W = TearOff.DecTerceiro_PDFunc
                End If
                Return Me._DecTerceiro_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Trace for two columns: read Ferias_PDFunc, then PensaoAl_PDFunc, then Ferias_PDFunc
        ''' again. TearOff is asked twice, once per column, and the third read returns the object
        ''' from the first.
        ''' </summary>
        Public ReadOnly Property Ferias_PDFunc() As AggregateParameter
            Get
                If Me._Ferias_PDFunc_W Is Nothing Then
                    Me._Ferias_PDFunc_W = TearOff.Ferias_PDFunc
                End If
                Return Me._Ferias_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property PensaoAl_PDFunc() As AggregateParameter
            Get
                If Me._PensaoAl_PDFunc_W Is Nothing Then
                    Me._PensaoAl_PDFunc_W = TearOff.PensaoAl_PDFunc
                End If
                Return Me._PensaoAl_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' This getter calls nothing on the query itself. Any effect on the query comes only from
        ''' the TearOff read that is made while the field is Nothing.
        ''' </summary>
        Public ReadOnly Property ContSindical_PDFunc() As AggregateParameter
            Get
                If Me._ContSindical_PDFunc_W Is Nothing Then
                    Me._ContSindical_PDFunc_W = TearOff.ContSindical_PDFunc
                End If
                Return Me._ContSindical_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property BaseAdtoQuinz_PDFunc() As AggregateParameter
            Get
                If Me._BaseAdtoQuinz_PDFunc_W Is Nothing Then
                    Me._BaseAdtoQuinz_PDFunc_W = TearOff.BaseAdtoQuinz_PDFunc
                End If
                Return Me._BaseAdtoQuinz_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' AtInat_PDFunc follows the same check, fill and return steps. An object from before a
        ''' reset cannot come back through it, because the reset sets this field to Nothing along
        ''' with the rest.
        ''' </summary>
        Public ReadOnly Property AtInat_PDFunc() As AggregateParameter
            Get
                If Me._AtInat_PDFunc_W Is Nothing Then
                    Me._AtInat_PDFunc_W = TearOff.AtInat_PDFunc
                End If
                Return Me._AtInat_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' VerbaIrrf_PDFunc and VerbaIrrfPlr_PDFunc are separate properties backed by separate
        ''' fields. Caching one leaves the other Nothing until its own first read.
        ''' </summary>
        Public ReadOnly Property VerbaIrrf_PDFunc() As AggregateParameter
            Get
                If Me._VerbaIrrf_PDFunc_W Is Nothing Then
                    Me._VerbaIrrf_PDFunc_W = TearOff.VerbaIrrf_PDFunc
                End If
                Return Me._VerbaIrrf_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property VerbaDec_PDFunc() As AggregateParameter
            Get
                If Me._VerbaDec_PDFunc_W Is Nothing Then
                    Me._VerbaDec_PDFunc_W = TearOff.VerbaDec_PDFunc
                End If
                Return Me._VerbaDec_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property VerbaInss_PDFunc() As AggregateParameter
            Get
                If Me._VerbaInss_PDFunc_W Is Nothing Then
                    Me._VerbaInss_PDFunc_W = TearOff.VerbaInss_PDFunc
                End If
                Return Me._VerbaInss_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' A caller that keeps the returned object and then calls AggregateClauseReset still holds
        ''' the old object. The next read here stores and returns a different instance, so comparing
        ''' the two by reference gives False.
        ''' </summary>
        Public ReadOnly Property Fixo_PDFunc() As AggregateParameter
            Get
                If Me._Fixo_PDFunc_W Is Nothing Then
                    Me._Fixo_PDFunc_W = TearOff.Fixo_PDFunc
                End If
                Return Me._Fixo_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property ValorLimite_PDFunc() As AggregateParameter
            Get
                If Me._ValorLimite_PDFunc_W Is Nothing Then
                    Me._ValorLimite_PDFunc_W = TearOff.ValorLimite_PDFunc
                End If
                Return Me._ValorLimite_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' ValorExterno_PDFunc and ValorLimite_PDFunc are cached independently. Reading both
        ''' between resets makes two TearOff reads in total, one for each.
        ''' </summary>
        Public ReadOnly Property ValorExterno_PDFunc() As AggregateParameter
            Get
                If Me._ValorExterno_PDFunc_W Is Nothing Then
                    Me._ValorExterno_PDFunc_W = TearOff.ValorExterno_PDFunc
                End If
                Return Me._ValorExterno_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property Instituto_PDFunc() As AggregateParameter
            Get
                If Me._Instituto_PDFunc_W Is Nothing Then
                    Me._Instituto_PDFunc_W = TearOff.Instituto_PDFunc
                End If
                Return Me._Instituto_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' UsrCad_PDFunc and UsrAlt_PDFunc, like DataCad_PDFunc and DataAlt_PDFunc, each have a
        ''' field of their own. Reading one member of a pair leaves the other's field Nothing until
        ''' it is read.
        ''' </summary>
        Public ReadOnly Property UsrCad_PDFunc() As AggregateParameter
            Get
                If Me._UsrCad_PDFunc_W Is Nothing Then
                    Me._UsrCad_PDFunc_W = TearOff.UsrCad_PDFunc
                End If
                Return Me._UsrCad_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_PDFunc() As AggregateParameter
            Get
                If Me._DataCad_PDFunc_W Is Nothing Then
                    Me._DataCad_PDFunc_W = TearOff.DataCad_PDFunc
                End If
                Return Me._DataCad_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property CodEntidade_PDFunc() As AggregateParameter
            Get
                If Me._CodEntidade_PDFunc_W Is Nothing Then
                    Me._CodEntidade_PDFunc_W = TearOff.CodEntidade_PDFunc
                End If
                Return Me._CodEntidade_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Cap_PDFunc is cached apart from CapEstorno_PDFunc further down. The names share a
        ''' prefix, but the fields and the TearOff members read do not.
        ''' </summary>
        Public ReadOnly Property Cap_PDFunc() As AggregateParameter
            Get
                If Me._Cap_PDFunc_W Is Nothing Then
                    Me._Cap_PDFunc_W = TearOff.Cap_PDFunc
                End If
                Return Me._Cap_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_PDFunc() As AggregateParameter
            Get
                If Me._UsrAlt_PDFunc_W Is Nothing Then
                    Me._UsrAlt_PDFunc_W = TearOff.UsrAlt_PDFunc
                End If
                Return Me._UsrAlt_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_PDFunc() As AggregateParameter
            Get
                If Me._DataAlt_PDFunc_W Is Nothing Then
                    Me._DataAlt_PDFunc_W = TearOff.DataAlt_PDFunc
                End If
                Return Me._DataAlt_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property Retencao_PDFunc() As AggregateParameter
            Get
                If Me._Retencao_PDFunc_W Is Nothing Then
                    Me._Retencao_PDFunc_W = TearOff.Retencao_PDFunc
                End If
                Return Me._Retencao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Trace with a reset in between. The first read of CodTv_PDFunc fills the field. The reset
        ''' sets it to Nothing and flushes the query. The next read fills it anew, so the object
        ''' from the first read is no longer what this property returns.
        ''' </summary>
        Public ReadOnly Property CodTv_PDFunc() As AggregateParameter
            Get
                If Me._CodTv_PDFunc_W Is Nothing Then
                    Me._CodTv_PDFunc_W = TearOff.CodTv_PDFunc
                End If
                Return Me._CodTv_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property CodPesFav_PDFunc() As AggregateParameter
            Get
                If Me._CodPesFav_PDFunc_W Is Nothing Then
                    Me._CodPesFav_PDFunc_W = TearOff.CodPesFav_PDFunc
                End If
                Return Me._CodPesFav_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_PDFunc() As AggregateParameter
            Get
                If Me._ChequeNominal_PDFunc_W Is Nothing Then
                    Me._ChequeNominal_PDFunc_W = TearOff.ChequeNominal_PDFunc
                End If
                Return Me._ChequeNominal_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property DiasTrab_PDFunc() As AggregateParameter
            Get
                If Me._DiasTrab_PDFunc_W Is Nothing Then
                    Me._DiasTrab_PDFunc_W = TearOff.DiasTrab_PDFunc
                End If
                Return Me._DiasTrab_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' CodEventoRes_PDFunc is unrelated to CodEventoPonto_PDFunc further down as far as caching
        ''' goes. Each has its own field and its own TearOff member.
        ''' </summary>
        Public ReadOnly Property CodEventoRes_PDFunc() As AggregateParameter
            Get
                If Me._CodEventoRes_PDFunc_W Is Nothing Then
                    Me._CodEventoRes_PDFunc_W = TearOff.CodEventoRes_PDFunc
                End If
                Return Me._CodEventoRes_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property Anexos_PDFunc() As AggregateParameter
            Get
                If Me._Anexos_PDFunc_W Is Nothing Then
                    Me._Anexos_PDFunc_W = TearOff.Anexos_PDFunc
                End If
                Return Me._Anexos_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property Salario_PDFunc() As AggregateParameter
            Get
                If Me._Salario_PDFunc_W Is Nothing Then
                    Me._Salario_PDFunc_W = TearOff.Salario_PDFunc
                End If
                Return Me._Salario_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The three NumProc properties keep three fields. Reading NumProcINSS_PDFunc leaves
        ''' NumProcIRRF_PDFunc and NumProcFGTS_PDFunc unfilled, and each of those is fetched from
        ''' TearOff on its own first read.
        ''' </summary>
        Public ReadOnly Property NumProcINSS_PDFunc() As AggregateParameter
            Get
                If Me._NumProcINSS_PDFunc_W Is Nothing Then
                    Me._NumProcINSS_PDFunc_W = TearOff.NumProcINSS_PDFunc
                End If
                Return Me._NumProcINSS_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property NumProcIRRF_PDFunc() As AggregateParameter
            Get
                If Me._NumProcIRRF_PDFunc_W Is Nothing Then
                    Me._NumProcIRRF_PDFunc_W = TearOff.NumProcIRRF_PDFunc
                End If
                Return Me._NumProcIRRF_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property NumProcFGTS_PDFunc() As AggregateParameter
            Get
                If Me._NumProcFGTS_PDFunc_W Is Nothing Then
                    Me._NumProcFGTS_PDFunc_W = TearOff.NumProcFGTS_PDFunc
                End If
                Return Me._NumProcFGTS_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property VerbaIrrfPlr_PDFunc() As AggregateParameter
            Get
                If Me._VerbaIrrfPlr_PDFunc_W Is Nothing Then
                    Me._VerbaIrrfPlr_PDFunc_W = TearOff.VerbaIrrfPlr_PDFunc
                End If
                Return Me._VerbaIrrfPlr_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property DiasHoras_PDFunc() As AggregateParameter
            Get
                If Me._DiasHoras_PDFunc_W Is Nothing Then
                    Me._DiasHoras_PDFunc_W = TearOff.DiasHoras_PDFunc
                End If
                Return Me._DiasHoras_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The CodInc properties for INSS, IRRF and FGTS follow the same pattern. Three first reads
        ''' between resets mean three TearOff reads, and each later read returns its column's stored
        ''' object.
        ''' </summary>
        Public ReadOnly Property CodIncINSS_PDFunc() As AggregateParameter
            Get
                If Me._CodIncINSS_PDFunc_W Is Nothing Then
                    Me._CodIncINSS_PDFunc_W = TearOff.CodIncINSS_PDFunc
                End If
                Return Me._CodIncINSS_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property CodIncIRRF_PDFunc() As AggregateParameter
            Get
                If Me._CodIncIRRF_PDFunc_W Is Nothing Then
                    Me._CodIncIRRF_PDFunc_W = TearOff.CodIncIRRF_PDFunc
                End If
                Return Me._CodIncIRRF_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property CodIncFGTS_PDFunc() As AggregateParameter
            Get
                If Me._CodIncFGTS_PDFunc_W Is Nothing Then
                    Me._CodIncFGTS_PDFunc_W = TearOff.CodIncFGTS_PDFunc
                End If
                Return Me._CodIncFGTS_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property ExtensaoDecisao_PDFunc() As AggregateParameter
            Get
                If Me._ExtensaoDecisao_PDFunc_W Is Nothing Then
                    Me._ExtensaoDecisao_PDFunc_W = TearOff.ExtensaoDecisao_PDFunc
                End If
                Return Me._ExtensaoDecisao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' InicioValidade_PDFunc and TerminoValidade_PDFunc are independent. Reading both, twice
        ''' each, between resets consults TearOff twice in total and returns two distinct objects.
        ''' </summary>
        Public ReadOnly Property InicioValidade_PDFunc() As AggregateParameter
            Get
                If Me._InicioValidade_PDFunc_W Is Nothing Then
                    Me._InicioValidade_PDFunc_W = TearOff.InicioValidade_PDFunc
                End If
                Return Me._InicioValidade_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property TerminoValidade_PDFunc() As AggregateParameter
            Get
                If Me._TerminoValidade_PDFunc_W Is Nothing Then
                    Me._TerminoValidade_PDFunc_W = TearOff.TerminoValidade_PDFunc
                End If
                Return Me._TerminoValidade_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Each of the three DiasTrabDesc properties, for Folha, Adiant and Rescisao, has its own
        ''' field. None of them shares a cached object with DiasTrab_PDFunc above.
        ''' </summary>
        Public ReadOnly Property DiasTrabDescFolha_PDFunc() As AggregateParameter
            Get
                If Me._DiasTrabDescFolha_PDFunc_W Is Nothing Then
                    Me._DiasTrabDescFolha_PDFunc_W = TearOff.DiasTrabDescFolha_PDFunc
                End If
                Return Me._DiasTrabDescFolha_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As AggregateParameter
            Get
                If Me._DiasTrabDescAdiant_PDFunc_W Is Nothing Then
                    Me._DiasTrabDescAdiant_PDFunc_W = TearOff.DiasTrabDescAdiant_PDFunc
                End If
                Return Me._DiasTrabDescAdiant_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As AggregateParameter
            Get
                If Me._DiasTrabDescRescisao_PDFunc_W Is Nothing Then
                    Me._DiasTrabDescRescisao_PDFunc_W = TearOff.DiasTrabDescRescisao_PDFunc
                End If
                Return Me._DiasTrabDescRescisao_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property CapEstorno_PDFunc() As AggregateParameter
            Get
                If Me._CapEstorno_PDFunc_W Is Nothing Then
                    Me._CapEstorno_PDFunc_W = TearOff.CapEstorno_PDFunc
                End If
                Return Me._CapEstorno_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property Observacao_PDFunc() As AggregateParameter
            Get
                If Me._Observacao_PDFunc_W Is Nothing Then
                    Me._Observacao_PDFunc_W = TearOff.Observacao_PDFunc
                End If
                Return Me._Observacao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' CodEmp_PDFunc follows the same rule: the first read after a reset goes to TearOff, and
        ''' later reads return the stored field.
        ''' </summary>
        Public ReadOnly Property CodEmp_PDFunc() As AggregateParameter
            Get
                If Me._CodEmp_PDFunc_W Is Nothing Then
                    Me._CodEmp_PDFunc_W = TearOff.CodEmp_PDFunc
                End If
                Return Me._CodEmp_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property CodEventoPonto_PDFunc() As AggregateParameter
            Get
                If Me._CodEventoPonto_PDFunc_W Is Nothing Then
                    Me._CodEventoPonto_PDFunc_W = TearOff.CodEventoPonto_PDFunc
                End If
                Return Me._CodEventoPonto_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property Natureza_PDFunc() As AggregateParameter
            Get
                If Me._Natureza_PDFunc_W Is Nothing Then
                    Me._Natureza_PDFunc_W = TearOff.Natureza_PDFunc
                End If
                Return Me._Natureza_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property Alocacao_PDFunc() As AggregateParameter
            Get
                If Me._Alocacao_PDFunc_W Is Nothing Then
                    Me._Alocacao_PDFunc_W = TearOff.Alocacao_PDFunc
                End If
                Return Me._Alocacao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' AlocacaoDiasTrabDesc_PDFunc is cached separately from Alocacao_PDFunc just above. A
        ''' reset clears both, while a read fills only its own field.
        ''' </summary>
        Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As AggregateParameter
            Get
                If Me._AlocacaoDiasTrabDesc_PDFunc_W Is Nothing Then
                    Me._AlocacaoDiasTrabDesc_PDFunc_W = TearOff.AlocacaoDiasTrabDesc_PDFunc
                End If
                Return Me._AlocacaoDiasTrabDesc_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as the other clause properties. The field behind it is cleared in
        ''' AggregateClauseReset together with all the others, so adding a new column means
        ''' adding its field to that list as well as a property here.
        ''' </summary>
        Public ReadOnly Property IncImp_PDFunc() As AggregateParameter
            Get
                If Me._IncImp_PDFunc_W Is Nothing Then
                    Me._IncImp_PDFunc_W = TearOff.IncImp_PDFunc
                End If
                ' As in every clause property, the field is returned rather than a local, so what
                ' comes back is whatever the field holds at this moment.
                Return Me._IncImp_PDFunc_W
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the clause whose entity's query receives every parameter built here. The
            ''' constructor does not check its argument. A Nothing clause is accepted here, and
            ''' the failure only comes later as a NullReferenceException on the first property
            ''' read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' The clause is stored, not its entity or query. Each property read therefore
                ' looks up _clause._entity.Query at that moment. If the entity's Query changes
                ' later, new parameters go to the current query, not the one that existed when
                ' this object was made.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Builds a new AggregateParameter from this column's entry in Parameters and
            ''' registers it with the query on every read, with no caching. For a column that
            ''' has no cached property on AggregateClause, a caller that reads this twice gets
            ''' two separate registered parameters.
            ''' </summary>
            Public ReadOnly Property CodProvDesc_PDFunc() As AggregateParameter
                Get
                    ' The column name is passed as a string literal, separate from the
                    ' property name. Renaming the property does not change the text sent with
                    ' the parameter, so keep the two in step by hand.
                    Dim where As AggregateParameter = New AggregateParameter("CodProvDesc_PDFunc", Parameters.CodProvDesc_PDFunc)
                    ' Every read of this property adds another parameter to the entity's
                    ' query, because the getter has no cache. A second read, a debugger watch
                    ' or a logging call that touches it registers a duplicate. Read it once
                    ' and keep the returned object. The cached properties on AggregateClause
                    ' do exactly that.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The returned object is the same instance that was just handed to
                    ' AddAggregateParameter. Settings a caller makes on it afterwards
                    ' therefore act on the registered parameter, not on a copy made here.
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_PDFunc() As AggregateParameter
                Get
                    ' One read of NumCapRH_PDFunc constructs one AggregateParameter and makes one
                    ' AddAggregateParameter call. Reading it twice makes two calls with two
                    ' distinct objects.
                    Dim where As AggregateParameter = New AggregateParameter("NumCapRH_PDFunc", Parameters.NumCapRH_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_PDFunc() As AggregateParameter
                Get
                    ' The first argument is the column name as text, and the second is
                    ' Descricao_PDFunc's entry in Parameters. Every read passes the same pair,
                    ' since neither depends on earlier reads.
                    Dim where As AggregateParameter = New AggregateParameter("Descricao_PDFunc", Parameters.Descricao_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_PDFunc() As AggregateParameter
                Get
                    ' Trace: reading Tipo_PDFunc and then TipoCalculo_PDFunc calls
                    ' AddAggregateParameter twice, first with the Tipo_PDFunc parameter and then
                    ' with the TipoCalculo_PDFunc one, in the order of the reads.
                    Dim where As AggregateParameter = New AggregateParameter("Tipo_PDFunc", Parameters.Tipo_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCalculo_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoCalculo_PDFunc", Parameters.TipoCalculo_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeValor_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeValor_PDFunc", Parameters.QtdeValor_PDFunc)
                    ' With a Nothing _clause, this call is where the read throws, after the
                    ' AggregateParameter above has been built. That object is never returned to
                    ' the caller.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porcentual_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Porcentual_PDFunc", Parameters.Porcentual_PDFunc)
                    ' The parameter is built before it is added. If AddAggregateParameter throws,
                    ' the exception leaves the getter before the Return, and the caller gets no
                    ' reference to the object.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseCalculo_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BaseCalculo_PDFunc", Parameters.BaseCalculo_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HoraExtraDSR_PDFunc() As AggregateParameter
                Get
                    ' The name literal here differs from the one in PorcDSR_PDFunc below. Each
                    ' getter sends only its own column name, so copying a getter to make a new
                    ' column means changing both the literal and the Parameters entry.
                    Dim where As AggregateParameter = New AggregateParameter("HoraExtraDSR_PDFunc", Parameters.HoraExtraDSR_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDSR_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcDSR_PDFunc", Parameters.PorcDSR_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Shares its name with the cached RAIS_PDFunc property on AggregateClause, but
            ''' behaves differently. This one registers a new parameter on each read, while the
            ''' clause property returns its stored object until a reset. The same holds for each
            ''' other column that has a property of the same name in both classes.
            ''' </summary>
            Public ReadOnly Property RAIS_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RAIS_PDFunc", Parameters.RAIS_PDFunc)
                    ' No field is set here, so a later AggregateClauseReset leaves this object
                    ' alone. A caller that kept the reference still holds it after the clause's
                    ' own fields are cleared.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategDirf_PDFunc() As AggregateParameter
                Get
                    ' Reading CategDirf_PDFunc three times yields three AddAggregateParameter
                    ' calls and three distinct objects, since no earlier result is looked up
                    ' first.
                    Dim where As AggregateParameter = New AggregateParameter("CategDirf_PDFunc", Parameters.CategDirf_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Rescisao_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Rescisao_PDFunc", Parameters.Rescisao_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Irrf_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Irrf_PDFunc", Parameters.Irrf_PDFunc)
                    ' The getters here have no branch. The same three steps run on every read,
                    ' with no check for a parameter of the same column already added to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Inss_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Inss_PDFunc", Parameters.Inss_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fgts_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Fgts_PDFunc", Parameters.Fgts_PDFunc)
                    ' The returned reference is the caller's only handle on this parameter.
                    ' Discarding it does not undo the registration made on this line.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DecTerceiro_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DecTerceiro_PDFunc", Parameters.DecTerceiro_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ferias_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Ferias_PDFunc", Parameters.Ferias_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PensaoAl_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PensaoAl_PDFunc", Parameters.PensaoAl_PDFunc)
                    ' The query is looked up through _clause at this line, not when the parameter
                    ' was built on the line above. Only the query current at this point receives
                    ' it.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContSindical_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ContSindical_PDFunc", Parameters.ContSindical_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' These getters keep no state of their own. Two instances of this class built on the
            ''' same clause therefore add to the same query, the one current on that clause's
            ''' entity.
            ''' </summary>
            Public ReadOnly Property BaseAdtoQuinz_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BaseAdtoQuinz_PDFunc", Parameters.BaseAdtoQuinz_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AtInat_PDFunc", Parameters.AtInat_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VerbaIrrf_PDFunc() As AggregateParameter
                Get
                    ' Parameters.VerbaIrrf_PDFunc is read on each call. The new parameter takes
                    ' whatever that entry holds at the moment of the read.
                    Dim where As AggregateParameter = New AggregateParameter("VerbaIrrf_PDFunc", Parameters.VerbaIrrf_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VerbaDec_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VerbaDec_PDFunc", Parameters.VerbaDec_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VerbaInss_PDFunc is the last column built here. A column added after it needs the
            ''' name literal, its Parameters entry and the AddAggregateParameter call, in that
            ''' order, to behave like the others.
            ''' </summary>
            Public ReadOnly Property VerbaInss_PDFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VerbaInss_PDFunc", Parameters.VerbaInss_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The object that was added to the query is the one returned, matching every
                    ' other getter in this class.
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only in the constructor and never reassigned in this class. Every parameter
            ''' built by one instance goes through the same clause.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

#End Region

    End Class

End Class
