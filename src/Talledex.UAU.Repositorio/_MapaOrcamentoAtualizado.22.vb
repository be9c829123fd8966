' Gives query code one JoinCondition per column, reached by name through the nested JoinClause
' class of _MapaOrcamentoAtualizado. Each property gets its result from the TearOff member of the
' same name on its first successful read and keeps it in a matching private field. Later reads
' return that field. No property reads another property's field or TearOff member, so the
' properties share no state with one another. The only order that matters is inside each getter:
' the Nothing test comes before the assignment, and the assignment comes before the return.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits SqlClientEntity

    Partial Public Class JoinClause

        ''' <summary>
        ''' Every property in JoinClause works the same way. On the first read it takes the
        ''' condition from TearOff's member of the same name and stores it in a private field. Every
        ''' later read returns that same object without asking TearOff again. Any change made
        ''' through the returned object is therefore seen by every later reader of this property on
        ''' the same JoinClause.
        ''' </summary>
        Public ReadOnly Property ValTotFimAdiantCli_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Nothing is the only marker for "not built yet". If TearOff's member returns
                ' Nothing, the field stays Nothing and this property returns Nothing. The next
                ' read then calls TearOff again, so an empty result is never cached.
                If _ValTotFimAdiantCli_moa_J Is Nothing Then
                    ' The field and the TearOff member must both use this property's own column
                    ' name. If a block is copied for a new column and one old name is left behind,
                    ' this property hands out another column's condition, and nothing reports it.
                    _ValTotFimAdiantCli_moa_J = TearOff.ValTotFimAdiantCli_moa
                End If
                ' This returns the stored field rather than TearOff's member, so the object built
                ' on the first read is reused even if TearOff would now build a new one.
                Return _ValTotFimAdiantCli_moa_J
            End Get
        End Property

        ''' <summary>
        ''' Trace for PorcBaseIRPJ_moa: on the first read _PorcBaseIRPJ_moa_J is Nothing, so
        ''' TearOff.PorcBaseIRPJ_moa is read once and stored. On the second read the field is set,
        ''' so TearOff is skipped and the caller gets the identical reference.
        ''' </summary>
        Public ReadOnly Property PorcBaseIRPJ_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' This is a reference test against Nothing, not a comparison of contents. Any
                ' non-Nothing condition counts as built, whatever it holds, and is returned
                ' unchanged from then on.
                If _PorcBaseIRPJ_moa_J Is Nothing Then
                    ' The assignment must stay inside the If. If it were moved outside, every read
                    ' would fetch TearOff again and overwrite the stored reference, and two
                    ' callers could end up holding different condition objects for the same
                    ' column.
                    _PorcBaseIRPJ_moa_J = TearOff.PorcBaseIRPJ_moa
                End If
                ' The property is ReadOnly with only a Get, so callers cannot put a different
                ' condition into _PorcBaseIRPJ_moa_J. In this file, only this getter assigns it.
                Return _PorcBaseIRPJ_moa_J
            End Get
        End Property

        ''' <summary>
        ''' PorcBaseCSLL_moa caches apart from PorcBaseIRPJ_moa. When both return non-Nothing,
        ''' reading each one twice costs two TearOff reads in all, one per column.
        ''' </summary>
        Public ReadOnly Property PorcBaseCSLL_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcBaseCSLL_moa_J Is Nothing Then
                    _PorcBaseCSLL_moa_J = TearOff.PorcBaseCSLL_moa
                End If
                Return _PorcBaseCSLL_moa_J
            End Get
        End Property

        ''' <summary>
        ''' PorcAliqIRPJ_moa gets its value from TearOff.PorcAliqIRPJ_moa, not from the
        ''' PorcBaseIRPJ_moa member above. Reading the Base property leaves _PorcAliqIRPJ_moa_J at
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property PorcAliqIRPJ_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcAliqIRPJ_moa_J Is Nothing Then
                    _PorcAliqIRPJ_moa_J = TearOff.PorcAliqIRPJ_moa
                End If
                Return _PorcAliqIRPJ_moa_J
            End Get
        End Property

        ''' <summary>
        ''' The ImpDif columns have one property per tax: IRPJ, CSLL, PIS and COFINS. Each has its
        ''' own field, so reading one of them never fills the cache of another.
        ''' </summary>
        Public ReadOnly Property ValIrpjImpDif_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Worked count: three reads of ValIrpjImpDif_moa make one TearOff read if the
                ' first result is non-Nothing. They make three TearOff reads if every result is
                ' Nothing.
                If _ValIrpjImpDif_moa_J Is Nothing Then
                    ' The value stored here is the one every later read returns, so whatever
                    ' TearOff.ValIrpjImpDif_moa yields on this first call fixes the result for
                    ' this property.
                    _ValIrpjImpDif_moa_J = TearOff.ValIrpjImpDif_moa
                End If
                ' The return comes after the If on both paths. On the first read and on cached
                ' reads, the caller gets the field's value.
                Return _ValIrpjImpDif_moa_J
            End Get
        End Property

        ''' <summary>
        ''' PorcAliqCSLL_moa follows the same three steps. Deleting the If would turn it into a
        ''' plain pass-through that re-reads TearOff.PorcAliqCSLL_moa on every call.
        ''' </summary>
        Public ReadOnly Property PorcAliqCSLL_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcAliqCSLL_moa_J Is Nothing Then
                    _PorcAliqCSLL_moa_J = TearOff.PorcAliqCSLL_moa
                End If
                Return _PorcAliqCSLL_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCSLLImpDif_moa is resolved only from _ValCSLLImpDif_moa_J or
        ''' TearOff.ValCSLLImpDif_moa. A read of ValIrpjImpDif_moa first leaves this field unset.
        ''' </summary>
        Public ReadOnly Property ValCSLLImpDif_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCSLLImpDif_moa_J Is Nothing Then
                    _ValCSLLImpDif_moa_J = TearOff.ValCSLLImpDif_moa
                End If
                Return _ValCSLLImpDif_moa_J
            End Get
        End Property

        ''' <summary>
        ''' PorcAliqPIS_moa stays Nothing until it is first read. Listing or touching other
        ''' properties does not fill _PorcAliqPIS_moa_J.
        ''' </summary>
        Public ReadOnly Property PorcAliqPIS_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcAliqPIS_moa_J Is Nothing Then
                    _PorcAliqPIS_moa_J = TearOff.PorcAliqPIS_moa
                End If
                Return _PorcAliqPIS_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValPISImpDif_moa: the first read stores TearOff.ValPISImpDif_moa in _ValPISImpDif_moa_J.
        ''' Any later read returns that stored reference unchanged.
        ''' </summary>
        Public ReadOnly Property ValPISImpDif_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValPISImpDif_moa_J Is Nothing Then
                    _ValPISImpDif_moa_J = TearOff.ValPISImpDif_moa
                End If
                Return _ValPISImpDif_moa_J
            End Get
        End Property

        ''' <summary>
        ''' PorcAliqCOFINS_moa is a getter-only property. Renaming it changes the name that callers
        ''' must use, and the field and TearOff member names here would have to follow the same
        ''' rename.
        ''' </summary>
        Public ReadOnly Property PorcAliqCOFINS_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcAliqCOFINS_moa_J Is Nothing Then
                    _PorcAliqCOFINS_moa_J = TearOff.PorcAliqCOFINS_moa
                End If
                Return _PorcAliqCOFINS_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCOFINSImpDif_moa closes the ImpDif set. Reading all four ImpDif properties once fills
        ''' four separate fields and makes four TearOff reads.
        ''' </summary>
        Public ReadOnly Property ValCOFINSImpDif_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCOFINSImpDif_moa_J Is Nothing Then
                    _ValCOFINSImpDif_moa_J = TearOff.ValCOFINSImpDif_moa
                End If
                Return _ValCOFINSImpDif_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrAcumulada_moa returns _ValTotRecContrAcumulada_moa_J, which is filled from
        ''' TearOff.ValTotRecContrAcumulada_moa only while the field is still Nothing.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrAcumulada_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrAcumulada_moa_J Is Nothing Then
                    _ValTotRecContrAcumulada_moa_J = TearOff.ValTotRecContrAcumulada_moa
                End If
                Return _ValTotRecContrAcumulada_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValLimiteAdicIRPJ_moa, PorcAliqAdicIRPJ_moa and ValAdicIrpjImpDif_moa are three separate
        ''' columns with three separate caches. Reading one does not build the condition for the
        ''' other two.
        ''' </summary>
        Public ReadOnly Property ValLimiteAdicIRPJ_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Trace: read ValLimiteAdicIRPJ_moa first, then PorcAliqAdicIRPJ_moa. The first
                ' read fills only _ValLimiteAdicIRPJ_moa_J, and the second still finds its own
                ' field Nothing and reads TearOff.
                If _ValLimiteAdicIRPJ_moa_J Is Nothing Then
                    ' This assignment runs at most once per successful build. After it stores a
                    ' non-Nothing value, the If above is false on every later read.
                    _ValLimiteAdicIRPJ_moa_J = TearOff.ValLimiteAdicIRPJ_moa
                End If
                ' The caller receives the field, so the object stored by the first successful read
                ' stays the value of this property.
                Return _ValLimiteAdicIRPJ_moa_J
            End Get
        End Property

        ''' <summary>
        ''' PorcAliqAdicIRPJ_moa is cached in _PorcAliqAdicIRPJ_moa_J, which is separate from the
        ''' _PorcAliqIRPJ_moa_J used by PorcAliqIRPJ_moa.
        ''' </summary>
        Public ReadOnly Property PorcAliqAdicIRPJ_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcAliqAdicIRPJ_moa_J Is Nothing Then
                    _PorcAliqAdicIRPJ_moa_J = TearOff.PorcAliqAdicIRPJ_moa
                End If
                Return _PorcAliqAdicIRPJ_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValAdicIrpjImpDif_moa differs from ValIrpjImpDif_moa in both its field and its TearOff
        ''' member. Mixing the two would hand out the other column's condition.
        ''' </summary>
        Public ReadOnly Property ValAdicIrpjImpDif_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValAdicIrpjImpDif_moa_J Is Nothing Then
                    _ValAdicIrpjImpDif_moa_J = TearOff.ValAdicIrpjImpDif_moa
                End If
                Return _ValAdicIrpjImpDif_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrMes_moa gets its result from TearOff.ValTotRecContrMes_moa once, provided
        ''' that result is non-Nothing, and then from _ValTotRecContrMes_moa_J.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrMes_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrMes_moa_J Is Nothing Then
                    _ValTotRecContrMes_moa_J = TearOff.ValTotRecContrMes_moa
                End If
                Return _ValTotRecContrMes_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotFimClienteMes_moa has the same lazy build. Until it is read, its field holds
        ''' Nothing and TearOff.ValTotFimClienteMes_moa has not been asked.
        ''' </summary>
        Public ReadOnly Property ValTotFimClienteMes_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotFimClienteMes_moa_J Is Nothing Then
                    _ValTotFimClienteMes_moa_J = TearOff.ValTotFimClienteMes_moa
                End If
                Return _ValTotFimClienteMes_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrMesDistrato_moa has its own field, separate from ValTotRecContrMes_moa's.
        ''' Reading the Mes property does not prepare this one.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrMesDistrato_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrMesDistrato_moa_J Is Nothing Then
                    _ValTotRecContrMesDistrato_moa_J = TearOff.ValTotRecContrMesDistrato_moa
                End If
                Return _ValTotRecContrMesDistrato_moa_J
            End Get
        End Property

        ''' <summary>
        ''' The ResultadoDif columns repeat the per-tax set of IRPJ, CSLL, PIS and COFINS. Each
        ''' keeps its own field and its own TearOff member.
        ''' </summary>
        Public ReadOnly Property ValIrpjResultadoDif_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Trace for ValIrpjResultadoDif_moa: read, stored, reused. A second read after a
                ' non-Nothing first result never reaches TearOff.ValIrpjResultadoDif_moa.
                If _ValIrpjResultadoDif_moa_J Is Nothing Then
                    ' This assignment fetches from the ResultadoDif member, not the ImpDif one, so
                    ' this property and ValIrpjImpDif_moa give independent conditions.
                    _ValIrpjResultadoDif_moa_J = TearOff.ValIrpjResultadoDif_moa
                End If
                ' Because the field is returned, two reads after a successful build are the same
                ' reference, and Is between them would be True.
                Return _ValIrpjResultadoDif_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCSLLResultadoDif_moa reads TearOff.ValCSLLResultadoDif_moa only while
        ''' _ValCSLLResultadoDif_moa_J is Nothing.
        ''' </summary>
        Public ReadOnly Property ValCSLLResultadoDif_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCSLLResultadoDif_moa_J Is Nothing Then
                    _ValCSLLResultadoDif_moa_J = TearOff.ValCSLLResultadoDif_moa
                End If
                Return _ValCSLLResultadoDif_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValPISResultadoDif_moa caches its first non-Nothing result in _ValPISResultadoDif_moa_J
        ''' and returns that on every later read.
        ''' </summary>
        Public ReadOnly Property ValPISResultadoDif_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValPISResultadoDif_moa_J Is Nothing Then
                    _ValPISResultadoDif_moa_J = TearOff.ValPISResultadoDif_moa
                End If
                Return _ValPISResultadoDif_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCOFINSResultadoDif_moa ends the ResultadoDif set. All four ResultadoDif fields fill
        ''' independently, in whatever order callers read them.
        ''' </summary>
        Public ReadOnly Property ValCOFINSResultadoDif_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCOFINSResultadoDif_moa_J Is Nothing Then
                    _ValCOFINSResultadoDif_moa_J = TearOff.ValCOFINSResultadoDif_moa
                End If
                Return _ValCOFINSResultadoDif_moa_J
            End Get
        End Property

        ''' <summary>
        ''' CalculaRETposHabitese_moa returns the stored condition or, on the first read, the one
        ''' just taken from TearOff.CalculaRETposHabitese_moa.
        ''' </summary>
        Public ReadOnly Property CalculaRETposHabitese_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _CalculaRETposHabitese_moa_J Is Nothing Then
                    _CalculaRETposHabitese_moa_J = TearOff.CalculaRETposHabitese_moa
                End If
                Return _CalculaRETposHabitese_moa_J
            End Get
        End Property

        ''' <summary>
        ''' CalculoAVPpeloPOC_moa follows the unchanged pattern. Its field and TearOff member carry
        ''' the exact property name, including its mixed case.
        ''' </summary>
        Public ReadOnly Property CalculoAVPpeloPOC_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _CalculoAVPpeloPOC_moa_J Is Nothing Then
                    _CalculoAVPpeloPOC_moa_J = TearOff.CalculoAVPpeloPOC_moa
                End If
                Return _CalculoAVPpeloPOC_moa_J
            End Get
        End Property

        ''' <summary>
        ''' PorcProvManutencao_moa builds on first read. A caller that never reads it never causes
        ''' TearOff.PorcProvManutencao_moa to be read.
        ''' </summary>
        Public ReadOnly Property PorcProvManutencao_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcProvManutencao_moa_J Is Nothing Then
                    _PorcProvManutencao_moa_J = TearOff.PorcProvManutencao_moa
                End If
                Return _PorcProvManutencao_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotClienteResolucaoLongo_moa resolves only through _ValTotClienteResolucaoLongo_moa_J
        ''' and its TearOff member of the same name.
        ''' </summary>
        Public ReadOnly Property ValTotClienteResolucaoLongo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotClienteResolucaoLongo_moa_J Is Nothing Then
                    _ValTotClienteResolucaoLongo_moa_J = TearOff.ValTotClienteResolucaoLongo_moa
                End If
                Return _ValTotClienteResolucaoLongo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotCustoIncorridoJurosFinanciamento_moa and the Acumulado property below are two
        ''' columns with two fields. Filling one leaves the other Nothing.
        ''' </summary>
        Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamento_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotCustoIncorridoJurosFinanciamento_moa_J Is Nothing Then
                    _ValTotCustoIncorridoJurosFinanciamento_moa_J = TearOff.ValTotCustoIncorridoJurosFinanciamento_moa
                End If
                Return _ValTotCustoIncorridoJurosFinanciamento_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa: the long name must match exactly
        ''' across the property, the field and the TearOff member, or the wrong condition is cached.
        ''' </summary>
        Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_J Is Nothing Then
                    _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_J = TearOff.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa
                End If
                Return _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_J
            End Get
        End Property

        ''' <summary>
        ''' The ValTotRecContrPeriodo columns are one property per part of the period total. Each is
        ''' cached on its own, so a query that joins on only one part builds only that condition.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoPrincipal_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Trace: a query joining only on ValTotRecContrPeriodoPrincipal_moa makes one
                ' TearOff read in total. The Juros and Correcao fields stay Nothing.
                If _ValTotRecContrPeriodoPrincipal_moa_J Is Nothing Then
                    ' The condition stored here becomes this property's lasting value after the
                    ' first successful read.
                    _ValTotRecContrPeriodoPrincipal_moa_J = TearOff.ValTotRecContrPeriodoPrincipal_moa
                End If
                ' The caller receives the cached field on both the building path and the reuse
                ' path.
                Return _ValTotRecContrPeriodoPrincipal_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrPeriodoJuros_moa reads TearOff.ValTotRecContrPeriodoJuros_moa while its
        ''' field is Nothing, then reuses the stored value.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoJuros_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrPeriodoJuros_moa_J Is Nothing Then
                    _ValTotRecContrPeriodoJuros_moa_J = TearOff.ValTotRecContrPeriodoJuros_moa
                End If
                Return _ValTotRecContrPeriodoJuros_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrPeriodoCorrecao_moa is separate from
        ''' ValTotRecContrPeriodoCorrecaoAtraso_moa further down. The two names differ only by a
        ''' suffix, so their fields must not be swapped.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoCorrecao_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrPeriodoCorrecao_moa_J Is Nothing Then
                    _ValTotRecContrPeriodoCorrecao_moa_J = TearOff.ValTotRecContrPeriodoCorrecao_moa
                End If
                Return _ValTotRecContrPeriodoCorrecao_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValProvManutAcumulado_moa has its own field. The ProvManutencao percentage property
        ''' above does not feed or fill it.
        ''' </summary>
        Public ReadOnly Property ValProvManutAcumulado_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValProvManutAcumulado_moa_J Is Nothing Then
                    _ValProvManutAcumulado_moa_J = TearOff.ValProvManutAcumulado_moa
                End If
                Return _ValProvManutAcumulado_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValProvMntApropriadaAcumulado_moa uses the spelling Mnt in all three names. Changing it
        ''' in one place alone would break the link between property, field and TearOff member.
        ''' </summary>
        Public ReadOnly Property ValProvMntApropriadaAcumulado_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValProvMntApropriadaAcumulado_moa_J Is Nothing Then
                    _ValProvMntApropriadaAcumulado_moa_J = TearOff.ValProvMntApropriadaAcumulado_moa
                End If
                Return _ValProvMntApropriadaAcumulado_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ConsiderarPermutaBaseImposto_moa is built on first read from
        ''' TearOff.ConsiderarPermutaBaseImposto_moa and returned from its field afterwards.
        ''' </summary>
        Public ReadOnly Property ConsiderarPermutaBaseImposto_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ConsiderarPermutaBaseImposto_moa_J Is Nothing Then
                    _ConsiderarPermutaBaseImposto_moa_J = TearOff.ConsiderarPermutaBaseImposto_moa
                End If
                Return _ConsiderarPermutaBaseImposto_moa_J
            End Get
        End Property

        ''' <summary>
        ''' PorcCIV_moa uses the same getter. With a non-Nothing first result, any number of reads
        ''' costs one TearOff read.
        ''' </summary>
        Public ReadOnly Property PorcCIV_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcCIV_moa_J Is Nothing Then
                    _PorcCIV_moa_J = TearOff.PorcCIV_moa
                End If
                Return _PorcCIV_moa_J
            End Get
        End Property

        ''' <summary>
        ''' AjusteRecebimento_moa is separate from ValTotAjusteRecebimento_moa below. Each reads
        ''' only its own TearOff member.
        ''' </summary>
        Public ReadOnly Property AjusteRecebimento_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _AjusteRecebimento_moa_J Is Nothing Then
                    _AjusteRecebimento_moa_J = TearOff.AjusteRecebimento_moa
                End If
                Return _AjusteRecebimento_moa_J
            End Get
        End Property

        ''' <summary>
        ''' TipoDataDeposito_moa caches in _TipoDataDeposito_moa_J. Until it is first read, that
        ''' field holds Nothing.
        ''' </summary>
        Public ReadOnly Property TipoDataDeposito_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoDataDeposito_moa_J Is Nothing Then
                    _TipoDataDeposito_moa_J = TearOff.TipoDataDeposito_moa
                End If
                Return _TipoDataDeposito_moa_J
            End Get
        End Property

        ''' <summary>
        ''' UtilizarConfigRETVenda_moa gets its result from TearOff.UtilizarConfigRETVenda_moa once,
        ''' then from the stored field.
        ''' </summary>
        Public ReadOnly Property UtilizarConfigRETVenda_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _UtilizarConfigRETVenda_moa_J Is Nothing Then
                    _UtilizarConfigRETVenda_moa_J = TearOff.UtilizarConfigRETVenda_moa
                End If
                Return _UtilizarConfigRETVenda_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecebeMes_moa and ValTotRecebeAcum_moa are separate columns. Reading one never
        ''' fills the other's field.
        ''' </summary>
        Public ReadOnly Property ValTotRecebeMes_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecebeMes_moa_J Is Nothing Then
                    _ValTotRecebeMes_moa_J = TearOff.ValTotRecebeMes_moa
                End If
                Return _ValTotRecebeMes_moa_J
            End Get
        End Property

        ''' <summary>
        ''' The ImpCorrente columns are the per-tax set in the same order as ImpDif: IRPJ, CSLL,
        ''' PIS, COFINS. Callers reach each one by name, so their order in this file has no effect.
        ''' </summary>
        Public ReadOnly Property ValIrpjImpCorrente_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Trace for ValIrpjImpCorrente_moa: a first read stores the TearOff result. If
                ' that result is Nothing, the next read tries TearOff again.
                If _ValIrpjImpCorrente_moa_J Is Nothing Then
                    ' This reads the ImpCorrente member, so it is independent of ValIrpjImpDif_moa
                    ' and ValIrpjResultadoDif_moa for the same tax.
                    _ValIrpjImpCorrente_moa_J = TearOff.ValIrpjImpCorrente_moa
                End If
                ' Returning the field keeps every reader of this property on one reference once a
                ' non-Nothing value is stored.
                Return _ValIrpjImpCorrente_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCSLLImpCorrente_moa resolves only through _ValCSLLImpCorrente_moa_J and
        ''' TearOff.ValCSLLImpCorrente_moa.
        ''' </summary>
        Public ReadOnly Property ValCSLLImpCorrente_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCSLLImpCorrente_moa_J Is Nothing Then
                    _ValCSLLImpCorrente_moa_J = TearOff.ValCSLLImpCorrente_moa
                End If
                Return _ValCSLLImpCorrente_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValPISImpCorrente_moa is built lazily. Reading the other ImpCorrente properties leaves
        ''' its field unset.
        ''' </summary>
        Public ReadOnly Property ValPISImpCorrente_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValPISImpCorrente_moa_J Is Nothing Then
                    _ValPISImpCorrente_moa_J = TearOff.ValPISImpCorrente_moa
                End If
                Return _ValPISImpCorrente_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCOFINSImpCorrente_moa ends the ImpCorrente set. Four reads of four different
        ''' properties mean four TearOff reads.
        ''' </summary>
        Public ReadOnly Property ValCOFINSImpCorrente_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCOFINSImpCorrente_moa_J Is Nothing Then
                    _ValCOFINSImpCorrente_moa_J = TearOff.ValCOFINSImpCorrente_moa
                End If
                Return _ValCOFINSImpCorrente_moa_J
            End Get
        End Property

        ''' <summary>
        ''' The second run of ValTotRecContrPeriodo columns follows the same rule as the first. Each
        ''' part is built and cached only when it is read.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoTaxaBoleto_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Trace: reading ValTotRecContrPeriodoTaxaBoleto_moa twice makes one TearOff read
                ' when the first result is non-Nothing.
                If _ValTotRecContrPeriodoTaxaBoleto_moa_J Is Nothing Then
                    ' The TaxaBoleto condition fetched here is stored and becomes this property's
                    ' lasting value.
                    _ValTotRecContrPeriodoTaxaBoleto_moa_J = TearOff.ValTotRecContrPeriodoTaxaBoleto_moa
                End If
                ' The stored field is returned whether it was just filled or already set.
                Return _ValTotRecContrPeriodoTaxaBoleto_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrPeriodoAcrescimo_moa is cached in its own field, separate from the first
        ''' run of ValTotRecContrPeriodo parts above.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoAcrescimo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrPeriodoAcrescimo_moa_J Is Nothing Then
                    _ValTotRecContrPeriodoAcrescimo_moa_J = TearOff.ValTotRecContrPeriodoAcrescimo_moa
                End If
                Return _ValTotRecContrPeriodoAcrescimo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrPeriodoDescontoCusta_moa is separate from
        ''' ValTotRecContrPeriodoDesconto_moa and DescontoCondicional_moa, though the three names
        ''' share a stem.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoDescontoCusta_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrPeriodoDescontoCusta_moa_J Is Nothing Then
                    _ValTotRecContrPeriodoDescontoCusta_moa_J = TearOff.ValTotRecContrPeriodoDescontoCusta_moa
                End If
                Return _ValTotRecContrPeriodoDescontoCusta_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrPeriodoJurosAtraso_moa is separate from ValTotRecContrPeriodoJuros_moa.
        ''' Each resolves only through its own field.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoJurosAtraso_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrPeriodoJurosAtraso_moa_J Is Nothing Then
                    _ValTotRecContrPeriodoJurosAtraso_moa_J = TearOff.ValTotRecContrPeriodoJurosAtraso_moa
                End If
                Return _ValTotRecContrPeriodoJurosAtraso_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrPeriodoMulta_moa reads its TearOff member only while the field is Nothing.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoMulta_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrPeriodoMulta_moa_J Is Nothing Then
                    _ValTotRecContrPeriodoMulta_moa_J = TearOff.ValTotRecContrPeriodoMulta_moa
                End If
                Return _ValTotRecContrPeriodoMulta_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrPeriodoCorrecaoAtraso_moa pairs with Correcao_moa above, but the cache is
        ''' not shared. Filling one leaves the other untouched.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoCorrecaoAtraso_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrPeriodoCorrecaoAtraso_moa_J Is Nothing Then
                    _ValTotRecContrPeriodoCorrecaoAtraso_moa_J = TearOff.ValTotRecContrPeriodoCorrecaoAtraso_moa
                End If
                Return _ValTotRecContrPeriodoCorrecaoAtraso_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrPeriodoDesconto_moa stores the condition fetched on its first non-Nothing
        ''' read and returns it from then on.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoDesconto_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrPeriodoDesconto_moa_J Is Nothing Then
                    _ValTotRecContrPeriodoDesconto_moa_J = TearOff.ValTotRecContrPeriodoDesconto_moa
                End If
                Return _ValTotRecContrPeriodoDesconto_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecContrPeriodoDescontoCondicional_moa ends the second run. Its field is filled
        ''' only by reading this property.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoDescontoCondicional_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecContrPeriodoDescontoCondicional_moa_J Is Nothing Then
                    _ValTotRecContrPeriodoDescontoCondicional_moa_J = TearOff.ValTotRecContrPeriodoDescontoCondicional_moa
                End If
                Return _ValTotRecContrPeriodoDescontoCondicional_moa_J
            End Get
        End Property

        ''' <summary>
        ''' TipoRegraCurtoLongoPrazo_moa is built on first read from
        ''' TearOff.TipoRegraCurtoLongoPrazo_moa and then reused.
        ''' </summary>
        Public ReadOnly Property TipoRegraCurtoLongoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoRegraCurtoLongoPrazo_moa_J Is Nothing Then
                    _TipoRegraCurtoLongoPrazo_moa_J = TearOff.TipoRegraCurtoLongoPrazo_moa
                End If
                Return _TipoRegraCurtoLongoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValorCurtoPrazoAcumulado_moa and ValorLongoPrazoAcumulado_moa below have separate
        ''' fields. Reading one leaves the other at Nothing.
        ''' </summary>
        Public ReadOnly Property ValorCurtoPrazoAcumulado_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorCurtoPrazoAcumulado_moa_J Is Nothing Then
                    _ValorCurtoPrazoAcumulado_moa_J = TearOff.ValorCurtoPrazoAcumulado_moa
                End If
                Return _ValorCurtoPrazoAcumulado_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValorLongoPrazoAcumulado_moa gets its result from its own TearOff member, never from the
        ''' CurtoPrazo one.
        ''' </summary>
        Public ReadOnly Property ValorLongoPrazoAcumulado_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorLongoPrazoAcumulado_moa_J Is Nothing Then
                    _ValorLongoPrazoAcumulado_moa_J = TearOff.ValorLongoPrazoAcumulado_moa
                End If
                Return _ValorLongoPrazoAcumulado_moa_J
            End Get
        End Property

        ''' <summary>
        ''' Status_moa uses the same cache rule: one TearOff read, provided the result is
        ''' non-Nothing, then the stored reference.
        ''' </summary>
        Public ReadOnly Property Status_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _Status_moa_J Is Nothing Then
                    _Status_moa_J = TearOff.Status_moa
                End If
                Return _Status_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ConsiderarCurvaDeObra_moa resolves only through _ConsiderarCurvaDeObra_moa_J and its
        ''' matching TearOff member.
        ''' </summary>
        Public ReadOnly Property ConsiderarCurvaDeObra_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ConsiderarCurvaDeObra_moa_J Is Nothing Then
                    _ConsiderarCurvaDeObra_moa_J = TearOff.ConsiderarCurvaDeObra_moa
                End If
                Return _ConsiderarCurvaDeObra_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotiniReceitaContrato_moa keeps the lowercase ini in all three names. The names are
        ''' matched exactly as they stand.
        ''' </summary>
        Public ReadOnly Property ValTotiniReceitaContrato_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotiniReceitaContrato_moa_J Is Nothing Then
                    _ValTotiniReceitaContrato_moa_J = TearOff.ValTotiniReceitaContrato_moa
                End If
                Return _ValTotiniReceitaContrato_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotSaldoIniRecCorrMes_moa reads TearOff only while its field is Nothing, then returns
        ''' the stored condition.
        ''' </summary>
        Public ReadOnly Property ValTotSaldoIniRecCorrMes_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotSaldoIniRecCorrMes_moa_J Is Nothing Then
                    _ValTotSaldoIniRecCorrMes_moa_J = TearOff.ValTotSaldoIniRecCorrMes_moa
                End If
                Return _ValTotSaldoIniRecCorrMes_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotRecebeAcum_moa is cached apart from ValTotRecebeMes_moa. Each property makes its
        ''' own single TearOff read.
        ''' </summary>
        Public ReadOnly Property ValTotRecebeAcum_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotRecebeAcum_moa_J Is Nothing Then
                    _ValTotRecebeAcum_moa_J = TearOff.ValTotRecebeAcum_moa
                End If
                Return _ValTotRecebeAcum_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValTotAjusteRecebimento_moa is separate from AjusteRecebimento_moa, so reading the
        ''' shorter-named property does not prepare this one.
        ''' </summary>
        Public ReadOnly Property ValTotAjusteRecebimento_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotAjusteRecebimento_moa_J Is Nothing Then
                    _ValTotAjusteRecebimento_moa_J = TearOff.ValTotAjusteRecebimento_moa
                End If
                Return _ValTotAjusteRecebimento_moa_J
            End Get
        End Property

        ''' <summary>
        ''' The CurtoPrazo set lists the taxes as IRPJ, PIS, COFINS, CSLL, which differs from the
        ''' ImpDif order. The order is harmless because each property stands alone.
        ''' </summary>
        Public ReadOnly Property ValIRPJCurtoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Trace: reading ValIRPJCurtoPrazo_moa once fills _ValIRPJCurtoPrazo_moa_J, while
                ' the PIS, COFINS and CSLL CurtoPrazo fields stay Nothing.
                If _ValIRPJCurtoPrazo_moa_J Is Nothing Then
                    ' This reads the CurtoPrazo member, not ValIrpjImpCorrente_moa. Note the
                    ' uppercase IRPJ here against Irpj in the earlier sets; each name is used as
                    ' it stands.
                    _ValIRPJCurtoPrazo_moa_J = TearOff.ValIRPJCurtoPrazo_moa
                End If
                ' The field is returned, so the first successful result stays this property's
                ' value.
                Return _ValIRPJCurtoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValPISCurtoPrazo_moa stores its TearOff result on first read and returns it afterwards.
        ''' </summary>
        Public ReadOnly Property ValPISCurtoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValPISCurtoPrazo_moa_J Is Nothing Then
                    _ValPISCurtoPrazo_moa_J = TearOff.ValPISCurtoPrazo_moa
                End If
                Return _ValPISCurtoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCOFINSCurtoPrazo_moa has its own field and TearOff member, filled only when this
        ''' property is read.
        ''' </summary>
        Public ReadOnly Property ValCOFINSCurtoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCOFINSCurtoPrazo_moa_J Is Nothing Then
                    _ValCOFINSCurtoPrazo_moa_J = TearOff.ValCOFINSCurtoPrazo_moa
                End If
                Return _ValCOFINSCurtoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCSLLCurtoPrazo_moa comes last in the CurtoPrazo order, but the order has no effect on
        ''' when its field is filled.
        ''' </summary>
        Public ReadOnly Property ValCSLLCurtoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCSLLCurtoPrazo_moa_J Is Nothing Then
                    _ValCSLLCurtoPrazo_moa_J = TearOff.ValCSLLCurtoPrazo_moa
                End If
                Return _ValCSLLCurtoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' The LongoPrazo set uses the same order and pattern as CurtoPrazo. A new tax added here
        ''' needs its own property, field and TearOff member in this same shape.
        ''' </summary>
        Public ReadOnly Property ValIRPJLongoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Trace: ValIRPJLongoPrazo_moa and ValIRPJCurtoPrazo_moa read twice each make two
                ' TearOff reads in total when both results are non-Nothing.
                If _ValIRPJLongoPrazo_moa_J Is Nothing Then
                    ' This fetches the LongoPrazo member, so its result is unrelated to the
                    ' CurtoPrazo condition for the same tax.
                    _ValIRPJLongoPrazo_moa_J = TearOff.ValIRPJLongoPrazo_moa
                End If
                ' Returning the field keeps later reads of this property on the stored reference.
                Return _ValIRPJLongoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValPISLongoPrazo_moa is built lazily and cached in _ValPISLongoPrazo_moa_J.
        ''' </summary>
        Public ReadOnly Property ValPISLongoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValPISLongoPrazo_moa_J Is Nothing Then
                    _ValPISLongoPrazo_moa_J = TearOff.ValPISLongoPrazo_moa
                End If
                Return _ValPISLongoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCOFINSLongoPrazo_moa reads TearOff.ValCOFINSLongoPrazo_moa only while its field is
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property ValCOFINSLongoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCOFINSLongoPrazo_moa_J Is Nothing Then
                    _ValCOFINSLongoPrazo_moa_J = TearOff.ValCOFINSLongoPrazo_moa
                End If
                Return _ValCOFINSLongoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCSLLLongoPrazo_moa ends the LongoPrazo set under the same get-or-build rule.
        ''' </summary>
        Public ReadOnly Property ValCSLLLongoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCSLLLongoPrazo_moa_J Is Nothing Then
                    _ValCSLLLongoPrazo_moa_J = TearOff.ValCSLLLongoPrazo_moa
                End If
                Return _ValCSLLLongoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' The AdiantamentoCli set again has one cached condition per tax, independent of the
        ''' matching CurtoPrazo and LongoPrazo properties.
        ''' </summary>
        Public ReadOnly Property ValIRPJAdiantamentoCli_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Trace for ValIRPJAdiantamentoCli_moa: the first read fills its field. It does
                ' not fill ValTotFimAdiantCli_moa, which has its own cache.
                If _ValIRPJAdiantamentoCli_moa_J Is Nothing Then
                    ' The AdiantamentoCli member read here is stored, and TearOff is not asked
                    ' again while the field is set.
                    _ValIRPJAdiantamentoCli_moa_J = TearOff.ValIRPJAdiantamentoCli_moa
                End If
                ' The caller gets the field's value on every path through this getter.
                Return _ValIRPJAdiantamentoCli_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValPISAdiantamentoCli_moa caches its first non-Nothing result in
        ''' _ValPISAdiantamentoCli_moa_J.
        ''' </summary>
        Public ReadOnly Property ValPISAdiantamentoCli_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValPISAdiantamentoCli_moa_J Is Nothing Then
                    _ValPISAdiantamentoCli_moa_J = TearOff.ValPISAdiantamentoCli_moa
                End If
                Return _ValPISAdiantamentoCli_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCOFINSAdiantamentoCli_moa resolves only through its own field and its own TearOff
        ''' member.
        ''' </summary>
        Public ReadOnly Property ValCOFINSAdiantamentoCli_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCOFINSAdiantamentoCli_moa_J Is Nothing Then
                    _ValCOFINSAdiantamentoCli_moa_J = TearOff.ValCOFINSAdiantamentoCli_moa
                End If
                Return _ValCOFINSAdiantamentoCli_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCSLLAdiantamentoCli_moa ends the AdiantamentoCli set. Its field is filled only when
        ''' this property is read.
        ''' </summary>
        Public ReadOnly Property ValCSLLAdiantamentoCli_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCSLLAdiantamentoCli_moa_J Is Nothing Then
                    _ValCSLLAdiantamentoCli_moa_J = TearOff.ValCSLLAdiantamentoCli_moa
                End If
                Return _ValCSLLAdiantamentoCli_moa_J
            End Get
        End Property

        ''' <summary>
        ''' The DiferidoCurtoPrazo set mirrors CurtoPrazo but reads different TearOff members. A
        ''' condition built for one set is never reused for the other.
        ''' </summary>
        Public ReadOnly Property ValIRPJDiferidoCurtoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Trace: ValIRPJDiferidoCurtoPrazo_moa fills _ValIRPJDiferidoCurtoPrazo_moa_J
                ' only. A cached ValIRPJCurtoPrazo_moa is not returned in its place.
                If _ValIRPJDiferidoCurtoPrazo_moa_J Is Nothing Then
                    ' The Diferido member is fetched here. Using the plain CurtoPrazo member
                    ' instead would make the two properties return the same column's condition.
                    _ValIRPJDiferidoCurtoPrazo_moa_J = TearOff.ValIRPJDiferidoCurtoPrazo_moa
                End If
                ' Returning the field keeps this property on its first stored result.
                Return _ValIRPJDiferidoCurtoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValPISDiferidoCurtoPrazo_moa builds on first read and reuses the stored condition
        ''' afterwards.
        ''' </summary>
        Public ReadOnly Property ValPISDiferidoCurtoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValPISDiferidoCurtoPrazo_moa_J Is Nothing Then
                    _ValPISDiferidoCurtoPrazo_moa_J = TearOff.ValPISDiferidoCurtoPrazo_moa
                End If
                Return _ValPISDiferidoCurtoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCOFINSDiferidoCurtoPrazo_moa reads TearOff only while its field holds Nothing.
        ''' </summary>
        Public ReadOnly Property ValCOFINSDiferidoCurtoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCOFINSDiferidoCurtoPrazo_moa_J Is Nothing Then
                    _ValCOFINSDiferidoCurtoPrazo_moa_J = TearOff.ValCOFINSDiferidoCurtoPrazo_moa
                End If
                Return _ValCOFINSDiferidoCurtoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCSLLDiferidoCurtoPrazo_moa ends this set with the same get-or-build steps.
        ''' </summary>
        Public ReadOnly Property ValCSLLDiferidoCurtoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCSLLDiferidoCurtoPrazo_moa_J Is Nothing Then
                    _ValCSLLDiferidoCurtoPrazo_moa_J = TearOff.ValCSLLDiferidoCurtoPrazo_moa
                End If
                Return _ValCSLLDiferidoCurtoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' The DiferidoLongoPrazo set mirrors LongoPrazo under the same rule. Each property reads
        ''' only its own field and its own TearOff member.
        ''' </summary>
        Public ReadOnly Property ValIRPJDiferidoLongoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Trace: reading ValIRPJDiferidoLongoPrazo_moa fills only its own field. The
                ' DiferidoCurtoPrazo and LongoPrazo fields for the same tax are left as they were.
                If _ValIRPJDiferidoLongoPrazo_moa_J Is Nothing Then
                    ' The DiferidoLongoPrazo member is stored here and reused on later reads.
                    _ValIRPJDiferidoLongoPrazo_moa_J = TearOff.ValIRPJDiferidoLongoPrazo_moa
                End If
                ' The stored field is returned on the building path and on the reuse path.
                Return _ValIRPJDiferidoLongoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValPISDiferidoLongoPrazo_moa caches its TearOff result in
        ''' _ValPISDiferidoLongoPrazo_moa_J.
        ''' </summary>
        Public ReadOnly Property ValPISDiferidoLongoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValPISDiferidoLongoPrazo_moa_J Is Nothing Then
                    _ValPISDiferidoLongoPrazo_moa_J = TearOff.ValPISDiferidoLongoPrazo_moa
                End If
                Return _ValPISDiferidoLongoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCOFINSDiferidoLongoPrazo_moa resolves through its own field, filled on first
        ''' non-Nothing read.
        ''' </summary>
        Public ReadOnly Property ValCOFINSDiferidoLongoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCOFINSDiferidoLongoPrazo_moa_J Is Nothing Then
                    _ValCOFINSDiferidoLongoPrazo_moa_J = TearOff.ValCOFINSDiferidoLongoPrazo_moa
                End If
                Return _ValCOFINSDiferidoLongoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValCSLLDiferidoLongoPrazo_moa ends the DiferidoLongoPrazo set.
        ''' </summary>
        Public ReadOnly Property ValCSLLDiferidoLongoPrazo_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCSLLDiferidoLongoPrazo_moa_J Is Nothing Then
                    _ValCSLLDiferidoLongoPrazo_moa_J = TearOff.ValCSLLDiferidoLongoPrazo_moa
                End If
                Return _ValCSLLDiferidoLongoPrazo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' The DiferidoAdiantamentoCli properties follow the same pattern as every other property.
        ''' The first read of each one builds its condition, and later reads return the stored
        ''' object.
        ''' </summary>
        Public ReadOnly Property ValIRPJDiferidoAdiantamentoCli_moa As Talledex.UAU.DAL.JoinCondition
            Get
                ' Trace: ValIRPJDiferidoAdiantamentoCli_moa read after ValIRPJAdiantamentoCli_moa
                ' still finds its own field Nothing and reads TearOff once.
                If _ValIRPJDiferidoAdiantamentoCli_moa_J Is Nothing Then
                    ' The DiferidoAdiantamentoCli member is fetched and stored. From then on it is
                    ' this property's value.
                    _ValIRPJDiferidoAdiantamentoCli_moa_J = TearOff.ValIRPJDiferidoAdiantamentoCli_moa
                End If
                ' Returning the field keeps later readers on the stored reference.
                Return _ValIRPJDiferidoAdiantamentoCli_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ValPISDiferidoAdiantamentoCli_moa is the last property in JoinClause and uses the same
        ''' get-or-build steps, with its own field and TearOff member.
        ''' </summary>
        Public ReadOnly Property ValPISDiferidoAdiantamentoCli_moa As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValPISDiferidoAdiantamentoCli_moa_J Is Nothing Then
                    _ValPISDiferidoAdiantamentoCli_moa_J = TearOff.ValPISDiferidoAdiantamentoCli_moa
                End If
                Return _ValPISDiferidoAdiantamentoCli_moa_J
            End Get
        End Property

    End Class


End Class
