' Builds, on demand, one JoinCondition per named key for a join clause, with each condition tagged
' with the name MapaOrcamentoAtualizado and compared with Equal. A caller reads a property of
' TearOffJoinParameter, which looks in _clause.JoinConditions for the key. On a miss, the property
' builds a condition from the matching Parameters member and hands it to _clause.AddJoinCondition.
' The JoinConditions collection of _clause is the one piece of state all the properties share, so
' a condition created through one read is what later reads of that key see. No call order is
' required between properties, but the order of first reads decides the order in which conditions
' are added.
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits SqlClientEntity

#Region "JoinClause"

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Returns the condition already registered under this key, or creates and registers
            ''' one. Merely reading the property adds a condition to the clause, so do not read it
            ''' just to inspect it. Repeated reads return the same instance, so changes made to the
            ''' returned object persist on the clause. Each property below follows the same steps
            ''' with its own key.
            ''' </summary>
            Public ReadOnly Property ValAdicIrpjImpDif_moa() As JoinCondition
                Get
                    ' The lookup runs on the key alone. Whatever is already stored under it is
                    ' returned as is, even one added elsewhere with another operand or parameter.
                    ' The Equal default below applies only when nothing is stored under the key.
                    ' The check and the later add are separate steps, so the first read of a key
                    ' on one clause must not run concurrently with another. Two such reads could
                    ' each see no entry and each build a condition.
                    If _clause.JoinConditions.ContainsKey("ValAdicIrpjImpDif_moa") Then
                        ' Returned without touching Parameters.ValAdicIrpjImpDif_moa again.
                        ' Whatever parameter the stored condition received when it was created
                        ' stays in effect for this clause.
                        Return _clause.JoinConditions("ValAdicIrpjImpDif_moa")
                    Else
                        ' The literal here must stay identical to the key checked above. If one is
                        ' renamed without the other, the lookup and the registered condition no
                        ' longer refer to the same name. Parameters.ValAdicIrpjImpDif_moa is read
                        ' only on this first creation. The remaining arguments are the same fixed
                        ' values in every property of this class, differing only in the name and
                        ' the Parameters member.
                        Dim where As New JoinCondition("ValAdicIrpjImpDif_moa", Parameters.ValAdicIrpjImpDif_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        ' Registration happens before the return, so the next read of this
                        ' property takes the branch above and gets this same object instead of
                        ' building another.
                        _clause.AddJoinCondition(where)
                        ' The caller receives the instance now held by the clause, not a copy, so
                        ' any settings applied to it show up in the clause.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create steps as ValAdicIrpjImpDif_moa. The key literal and the condition
            ''' name must match, and Parameters.ValTotRecContrMes_moa is read only on the first
            ''' access.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrMes_moa() As JoinCondition
                Get
                    ' When ValTotRecContrMes_moa is already stored, the constructor below never
                    ' runs, so this read adds nothing and the number of conditions on the clause
                    ' stays as it was.
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrMes_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrMes_moa")
                    Else
                        ' ValTotRecContrMes_moa, ValTotRecebeMes_moa and ValTotFimClienteMes_moa
                        ' all end in Mes but pass three different Parameters members, so each
                        ' condition carries only its own value.
                        Dim where As New JoinCondition("ValTotRecContrMes_moa", Parameters.ValTotRecContrMes_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace on a clause with no conditions: the first read misses, builds and registers
            ''' one condition, leaving one entry. A second read hits and returns that entry, so the
            ''' count is still one.
            ''' </summary>
            Public ReadOnly Property ValTotFimClienteMes_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotFimClienteMes_moa") Then
                        Return _clause.JoinConditions("ValTotFimClienteMes_moa")
                    Else
                        ' If the constructor or AddJoinCondition throws, the exception leaves the
                        ' getter before Return, so the caller receives no condition from this
                        ' read.
                        Dim where As New JoinCondition("ValTotFimClienteMes_moa", Parameters.ValTotFimClienteMes_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The property name is never read at run time. Only the string literals inside the
            ''' getter decide which entry is looked up and created.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrMesDistrato_moa() As JoinCondition
                Get
                    ' The key literal is long and nearly identical to ValTotRecContrMes_moa. Any
                    ' edit must keep the two copies in this getter equal, or the lookup and the
                    ' registered name diverge.
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrMesDistrato_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrMesDistrato_moa")
                    Else
                        ' Built with the same operand and trailing arguments as
                        ' ValTotRecContrMes_moa, so the two conditions differ only in their name
                        ' and in the Parameters member they take.
                        Dim where As New JoinCondition("ValTotRecContrMesDistrato_moa", Parameters.ValTotRecContrMesDistrato_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ValIrpjResultadoDif_moa and ValIrpjImpCorrente_moa are different keys. Reading this
            ''' one leaves the ImpCorrente entry absent until that property is read itself.
            ''' </summary>
            Public ReadOnly Property ValIrpjResultadoDif_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValIrpjResultadoDif_moa") Then
                        Return _clause.JoinConditions("ValIrpjResultadoDif_moa")
                    Else
                        Dim where As New JoinCondition("ValIrpjResultadoDif_moa", Parameters.ValIrpjResultadoDif_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValCSLLResultadoDif_moa() As JoinCondition
                Get
                    ' On a hit the collection is searched twice, once by ContainsKey and once by
                    ' the indexer. Within one thread nothing between the two calls can remove the
                    ' key, so the indexer finds it.
                    If _clause.JoinConditions.ContainsKey("ValCSLLResultadoDif_moa") Then
                        Return _clause.JoinConditions("ValCSLLResultadoDif_moa")
                    Else
                        Dim where As New JoinCondition("ValCSLLResultadoDif_moa", Parameters.ValCSLLResultadoDif_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValPISResultadoDif_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValPISResultadoDif_moa") Then
                        Return _clause.JoinConditions("ValPISResultadoDif_moa")
                    Else
                        ' Parameters.ValPISResultadoDif_moa is taken as it is at this moment.
                        ' Changing that member after this first read does not reach the condition
                        ' already registered.
                        Dim where As New JoinCondition("ValPISResultadoDif_moa", Parameters.ValPISResultadoDif_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace: reading ValIrpjResultadoDif_moa, ValCSLLResultadoDif_moa,
            ''' ValPISResultadoDif_moa and then this property on an empty clause calls
            ''' AddJoinCondition four times, in that order. Reading them again adds none.
            ''' </summary>
            Public ReadOnly Property ValCOFINSResultadoDif_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValCOFINSResultadoDif_moa") Then
                        Return _clause.JoinConditions("ValCOFINSResultadoDif_moa")
                    Else
                        Dim where As New JoinCondition("ValCOFINSResultadoDif_moa", Parameters.ValCOFINSResultadoDif_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key, the condition name and the Parameters member all use the same spelling,
            ''' CalculaRETposHabitese_moa. A rename has to touch all three to keep this property
            ''' consistent.
            ''' </summary>
            Public ReadOnly Property CalculaRETposHabitese_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CalculaRETposHabitese_moa") Then
                        Return _clause.JoinConditions("CalculaRETposHabitese_moa")
                    Else
                        ' The fifth argument False and the sixth argument Nothing are the same
                        ' here as in every other getter. Editing them in this line changes only
                        ' the conditions this property creates.
                        Dim where As New JoinCondition("CalculaRETposHabitese_moa", Parameters.CalculaRETposHabitese_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The mixed-case literal CalculoAVPpeloPOC_moa must be copied exactly into both
            ''' places. A change in letter case alone can make the lookup and the registered name
            ''' stop agreeing.
            ''' </summary>
            Public ReadOnly Property CalculoAVPpeloPOC_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CalculoAVPpeloPOC_moa") Then
                        Return _clause.JoinConditions("CalculoAVPpeloPOC_moa")
                    Else
                        Dim where As New JoinCondition("CalculoAVPpeloPOC_moa", Parameters.CalculoAVPpeloPOC_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The getter checks neither _clause nor Parameters before using them, so both have to
            ''' be set before this property is first read.
            ''' </summary>
            Public ReadOnly Property PorcProvManutencao_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcProvManutencao_moa") Then
                        Return _clause.JoinConditions("PorcProvManutencao_moa")
                    Else
                        Dim where As New JoinCondition("PorcProvManutencao_moa", Parameters.PorcProvManutencao_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Being ReadOnly, the property offers no setter. After creation, this condition can be
            ''' altered only through the object the getter returns.
            ''' </summary>
            Public ReadOnly Property ValTotClienteResolucaoLongo_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotClienteResolucaoLongo_moa") Then
                        Return _clause.JoinConditions("ValTotClienteResolucaoLongo_moa")
                    Else
                        Dim where As New JoinCondition("ValTotClienteResolucaoLongo_moa", Parameters.ValTotClienteResolucaoLongo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This key and the one in ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa differ
            ''' only by a suffix. Each property has its own entry and its own condition, and reading
            ''' one never creates or returns the other.
            ''' </summary>
            Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamento_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotCustoIncorridoJurosFinanciamento_moa") Then
                        Return _clause.JoinConditions("ValTotCustoIncorridoJurosFinanciamento_moa")
                    Else
                        ' The argument is Parameters.ValTotCustoIncorridoJurosFinanciamento_moa,
                        ' not the Acumulado member used by the next property. Swapping them would
                        ' give each condition the other's value.
                        Dim where As New JoinCondition("ValTotCustoIncorridoJurosFinanciamento_moa", Parameters.ValTotCustoIncorridoJurosFinanciamento_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace: reading the shorter-named property first and then this one registers two
            ''' conditions, the shorter one first. Reading only this one registers one.
            ''' </summary>
            Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa") Then
                        Return _clause.JoinConditions("ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa")
                    Else
                        Dim where As New JoinCondition("ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa", Parameters.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The ValTotRecContrPeriodo* properties from here on are independent keys. Reading
            ''' several of them adds one condition per property read, in the order they are first
            ''' read.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoPrincipal_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrPeriodoPrincipal_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrPeriodoPrincipal_moa")
                    Else
                        ' The Principal, Juros and Correcao period properties draw on three
                        ' separate Parameters members, so each condition carries only the value
                        ' named after it.
                        Dim where As New JoinCondition("ValTotRecContrPeriodoPrincipal_moa", Parameters.ValTotRecContrPeriodoPrincipal_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ValTotRecContrPeriodoJuros_moa and ValTotRecContrPeriodoJurosAtraso_moa are separate
            ''' keys, so a condition stored under one is never returned for the other.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoJuros_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrPeriodoJuros_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrPeriodoJuros_moa")
                    Else
                        Dim where As New JoinCondition("ValTotRecContrPeriodoJuros_moa", Parameters.ValTotRecContrPeriodoJuros_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Likewise, ValTotRecContrPeriodoCorrecao_moa and
            ''' ValTotRecContrPeriodoCorrecaoAtraso_moa each get their own entry. Reading both adds
            ''' two conditions.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoCorrecao_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrPeriodoCorrecao_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrPeriodoCorrecao_moa")
                    Else
                        Dim where As New JoinCondition("ValTotRecContrPeriodoCorrecao_moa", Parameters.ValTotRecContrPeriodoCorrecao_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ValProvManutAcumulado_moa and ValProvMntApropriadaAcumulado_moa abbreviate
            ''' differently. If one literal were respelled to match the other, both properties would
            ''' return the same condition.
            ''' </summary>
            Public ReadOnly Property ValProvManutAcumulado_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValProvManutAcumulado_moa") Then
                        Return _clause.JoinConditions("ValProvManutAcumulado_moa")
                    Else
                        Dim where As New JoinCondition("ValProvManutAcumulado_moa", Parameters.ValProvManutAcumulado_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValProvMntApropriadaAcumulado_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValProvMntApropriadaAcumulado_moa") Then
                        Return _clause.JoinConditions("ValProvMntApropriadaAcumulado_moa")
                    Else
                        Dim where As New JoinCondition("ValProvMntApropriadaAcumulado_moa", Parameters.ValProvMntApropriadaAcumulado_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ConsiderarPermutaBaseImposto_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ConsiderarPermutaBaseImposto_moa") Then
                        Return _clause.JoinConditions("ConsiderarPermutaBaseImposto_moa")
                    Else
                        ' Parameters.ConsiderarPermutaBaseImposto_moa is passed straight to the
                        ' constructor. This getter neither converts it nor checks it before
                        ' creating the condition.
                        Dim where As New JoinCondition("ConsiderarPermutaBaseImposto_moa", Parameters.ConsiderarPermutaBaseImposto_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Short key, same rule: the literal checked, fetched and passed as the name must be
            ''' the same string in all three places.
            ''' </summary>
            Public ReadOnly Property PorcCIV_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcCIV_moa") Then
                        Return _clause.JoinConditions("PorcCIV_moa")
                    Else
                        Dim where As New JoinCondition("PorcCIV_moa", Parameters.PorcCIV_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' After the first read, each further read of AjusteRecebimento_moa only does a lookup
            ''' and allocates nothing.
            ''' </summary>
            Public ReadOnly Property AjusteRecebimento_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("AjusteRecebimento_moa") Then
                        Return _clause.JoinConditions("AjusteRecebimento_moa")
                    Else
                        Dim where As New JoinCondition("AjusteRecebimento_moa", Parameters.AjusteRecebimento_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Two callers reading TipoDataDeposito_moa on the same clause get the same object, so
            ''' a change made by one is what the other sees.
            ''' </summary>
            Public ReadOnly Property TipoDataDeposito_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoDataDeposito_moa") Then
                        Return _clause.JoinConditions("TipoDataDeposito_moa")
                    Else
                        Dim where As New JoinCondition("TipoDataDeposito_moa", Parameters.TipoDataDeposito_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Like the other properties, the getter returns early in both branches, so nothing
            ''' runs after the If block.
            ''' </summary>
            Public ReadOnly Property UtilizarConfigRETVenda_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UtilizarConfigRETVenda_moa") Then
                        Return _clause.JoinConditions("UtilizarConfigRETVenda_moa")
                    Else
                        Dim where As New JoinCondition("UtilizarConfigRETVenda_moa", Parameters.UtilizarConfigRETVenda_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ValTotRecebeMes_moa is a different key from ValTotRecContrMes_moa, even though both
            ''' end in Mes. Each keeps its own condition.
            ''' </summary>
            Public ReadOnly Property ValTotRecebeMes_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecebeMes_moa") Then
                        Return _clause.JoinConditions("ValTotRecebeMes_moa")
                    Else
                        Dim where As New JoinCondition("ValTotRecebeMes_moa", Parameters.ValTotRecebeMes_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The four ImpCorrente properties mirror the four ResultadoDif ones. A clause can hold
            ''' both a ResultadoDif and an ImpCorrente condition for the same prefix, because their
            ''' keys differ.
            ''' </summary>
            Public ReadOnly Property ValIrpjImpCorrente_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValIrpjImpCorrente_moa") Then
                        Return _clause.JoinConditions("ValIrpjImpCorrente_moa")
                    Else
                        Dim where As New JoinCondition("ValIrpjImpCorrente_moa", Parameters.ValIrpjImpCorrente_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValCSLLImpCorrente_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValCSLLImpCorrente_moa") Then
                        Return _clause.JoinConditions("ValCSLLImpCorrente_moa")
                    Else
                        ' Created only on a miss, with Parameters.ValCSLLImpCorrente_moa as its
                        ' value and the fixed Equal operand.
                        Dim where As New JoinCondition("ValCSLLImpCorrente_moa", Parameters.ValCSLLImpCorrente_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValPISImpCorrente_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValPISImpCorrente_moa") Then
                        Return _clause.JoinConditions("ValPISImpCorrente_moa")
                    Else
                        Dim where As New JoinCondition("ValPISImpCorrente_moa", Parameters.ValPISImpCorrente_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace: reading ValCOFINSImpCorrente_moa and then ValCOFINSResultadoDif_moa on an
            ''' empty clause adds the ImpCorrente condition first, because the first read decides
            ''' the order and the place in the class does not.
            ''' </summary>
            Public ReadOnly Property ValCOFINSImpCorrente_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValCOFINSImpCorrente_moa") Then
                        Return _clause.JoinConditions("ValCOFINSImpCorrente_moa")
                    Else
                        Dim where As New JoinCondition("ValCOFINSImpCorrente_moa", Parameters.ValCOFINSImpCorrente_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The later ValTotRecContrPeriodo properties sit after unrelated ones. Where a
            ''' property appears in the class has no effect on when its condition is added.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoTaxaBoleto_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrPeriodoTaxaBoleto_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrPeriodoTaxaBoleto_moa")
                    Else
                        Dim where As New JoinCondition("ValTotRecContrPeriodoTaxaBoleto_moa", Parameters.ValTotRecContrPeriodoTaxaBoleto_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValTotRecContrPeriodoAcrescimo_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrPeriodoAcrescimo_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrPeriodoAcrescimo_moa")
                    Else
                        Dim where As New JoinCondition("ValTotRecContrPeriodoAcrescimo_moa", Parameters.ValTotRecContrPeriodoAcrescimo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ValTotRecContrPeriodoDescontoCusta_moa is matched on the whole key, so a stored
            ''' ValTotRecContrPeriodoDesconto_moa entry does not satisfy this check.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoDescontoCusta_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrPeriodoDescontoCusta_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrPeriodoDescontoCusta_moa")
                    Else
                        Dim where As New JoinCondition("ValTotRecContrPeriodoDescontoCusta_moa", Parameters.ValTotRecContrPeriodoDescontoCusta_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace: reading ValTotRecContrPeriodoJuros_moa and then this property gives two
            ''' entries, and reading this one again still leaves two.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoJurosAtraso_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrPeriodoJurosAtraso_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrPeriodoJurosAtraso_moa")
                    Else
                        Dim where As New JoinCondition("ValTotRecContrPeriodoJurosAtraso_moa", Parameters.ValTotRecContrPeriodoJurosAtraso_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ValTotRecContrPeriodoMulta_moa takes its value only from
            ''' Parameters.ValTotRecContrPeriodoMulta_moa, and that member is read only when the key
            ''' is missing.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoMulta_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrPeriodoMulta_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrPeriodoMulta_moa")
                    Else
                        Dim where As New JoinCondition("ValTotRecContrPeriodoMulta_moa", Parameters.ValTotRecContrPeriodoMulta_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValTotRecContrPeriodoCorrecaoAtraso_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrPeriodoCorrecaoAtraso_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrPeriodoCorrecaoAtraso_moa")
                    Else
                        ' Apart from the name and the Parameters member, this constructor call is
                        ' identical to the one in ValTotRecContrPeriodoCorrecao_moa.
                        Dim where As New JoinCondition("ValTotRecContrPeriodoCorrecaoAtraso_moa", Parameters.ValTotRecContrPeriodoCorrecaoAtraso_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The keys ValTotRecContrPeriodoDesconto_moa,
            ''' ValTotRecContrPeriodoDescontoCondicional_moa and
            ''' ValTotRecContrPeriodoDescontoCusta_moa share a prefix but are separate entries.
            ''' ContainsKey matches the whole key, not a prefix, so none of them finds another's
            ''' condition.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoDesconto_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrPeriodoDesconto_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrPeriodoDesconto_moa")
                    Else
                        Dim where As New JoinCondition("ValTotRecContrPeriodoDesconto_moa", Parameters.ValTotRecContrPeriodoDesconto_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValTotRecContrPeriodoDescontoCondicional_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotRecContrPeriodoDescontoCondicional_moa") Then
                        Return _clause.JoinConditions("ValTotRecContrPeriodoDescontoCondicional_moa")
                    Else
                        ' The longest of the Desconto keys. Its literal has to be copied in full
                        ' in both places, because ContainsKey matches a whole key, not its first
                        ' part.
                        Dim where As New JoinCondition("ValTotRecContrPeriodoDescontoCondicional_moa", Parameters.ValTotRecContrPeriodoDescontoCondicional_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' TipoRegraCurtoLongoPrazo_moa and ValorCurtoPrazoAcumulado_moa both contain
            ''' CurtoPrazo but are separate keys with separate conditions.
            ''' </summary>
            Public ReadOnly Property TipoRegraCurtoLongoPrazo_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoRegraCurtoLongoPrazo_moa") Then
                        Return _clause.JoinConditions("TipoRegraCurtoLongoPrazo_moa")
                    Else
                        ' Parameters.TipoRegraCurtoLongoPrazo_moa is read once, on this branch,
                        ' and is not consulted again while the entry stays on the clause.
                        Dim where As New JoinCondition("TipoRegraCurtoLongoPrazo_moa", Parameters.TipoRegraCurtoLongoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Last property of this class. Any property added here should repeat the same four
            ''' steps: check, fetch, create with the matching literal, register before returning.
            ''' That way repeated reads keep returning one shared instance.
            ''' </summary>
            Public ReadOnly Property ValorCurtoPrazoAcumulado_moa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValorCurtoPrazoAcumulado_moa") Then
                        Return _clause.JoinConditions("ValorCurtoPrazoAcumulado_moa")
                    Else
                        ' As in every getter here, this branch runs again for the same key on the
                        ' same clause only if AddJoinCondition did not leave the condition stored
                        ' under that name.
                        Dim where As New JoinCondition("ValorCurtoPrazoAcumulado_moa", Parameters.ValorCurtoPrazoAcumulado_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class

    End Class

#End Region

End Class
