' Provides one read-only JoinCondition property per name on the TearOffJoinParameter class, which
' is nested inside _Rescisao.JoinClause. Every property follows the same lazy get-or-create steps.
' It looks its name up in the JoinConditions dictionary of the clause held in _clause and returns
' the stored entry when the key is present. Otherwise it builds a new JoinCondition from the
' matching _Rescisao.Parameters member, registers it with AddJoinCondition and returns it. The
' clause is the only state these properties share, so reading any of them can change which
' conditions the clause holds.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Rescisao
    Inherits SqlClientEntity

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The key "DataMedia_Res" appears as the ContainsKey argument, the indexer argument
            ''' and the new condition's name, and all three must change together. If one is renamed
            ''' alone, the lookup would no longer match the name the condition is created with.
            ''' </summary>
            Public ReadOnly Property DataMedia_Res() As JoinCondition
                Get
                    ' The local is assigned on both branches of the If below, so the Return never
                    ' hands back an unassigned variable.
                    Dim where As JoinCondition

                    ' Worked trace on a clause with no "DataMedia_Res" entry: ContainsKey is
                    ' False, so the Else branch builds and registers a condition. On a later read,
                    ' while the dictionary holds the key, only the indexer runs and nothing is
                    ' added.
                    If Me._clause.JoinConditions.ContainsKey("DataMedia_Res") Then
                        where = Me._clause.JoinConditions("DataMedia_Res")
                    Else
                        ' The new condition starts with WhereParameter.Operand.Equal and the
                        ' literal "Rescisao". The empty string, False and Nothing are the same
                        ' fixed values in every property here, so only the key and the Parameters
                        ' member vary between conditions.
                        where = New JoinCondition("DataMedia_Res", _Rescisao.Parameters.DataMedia_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        ' Without this call the clause would never hold the condition, and every
                        ' read would build another unregistered one.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This property follows the same get-or-create steps under the key "CalculaDSR_Res".
            ''' Reading it touches only that key's entry and leaves every other condition in the
            ''' clause as it was.
            ''' </summary>
            Public ReadOnly Property CalculaDSR_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' If _clause or its JoinConditions is Nothing, this check raises a
                    ' NullReferenceException before anything is created. The owning clause must
                    ' therefore be set before any property here is read.
                    If Me._clause.JoinConditions.ContainsKey("CalculaDSR_Res") Then
                        where = Me._clause.JoinConditions("CalculaDSR_Res")
                    Else
                        where = New JoinCondition("CalculaDSR_Res", _Rescisao.Parameters.CalculaDSR_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The property is ReadOnly, so callers can obtain the condition for
            ''' "NumMesesMedia_Res" but cannot put a different one in its place through this
            ''' property.
            ''' </summary>
            Public ReadOnly Property NumMesesMedia_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("NumMesesMedia_Res") Then
                        where = Me._clause.JoinConditions("NumMesesMedia_Res")
                    Else
                        ' The Equal operand is given only here, when the condition is first built.
                        ' When the key already exists, the stored entry is returned as is and
                        ' later reads do not apply Equal to it again.
                        where = New JoinCondition("NumMesesMedia_Res", _Rescisao.Parameters.NumMesesMedia_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Once the dictionary holds "QtdeDiasDSR_Res", a read takes the first branch and makes
            ''' no AddJoinCondition call. Repeated reads therefore do not keep adding to the clause.
            ''' </summary>
            Public ReadOnly Property QtdeDiasDSR_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("QtdeDiasDSR_Res") Then
                        where = Me._clause.JoinConditions("QtdeDiasDSR_Res")
                    Else
                        where = New JoinCondition("QtdeDiasDSR_Res", _Rescisao.Parameters.QtdeDiasDSR_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescValeTrans_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' Testing for the key before constructing keeps registrations to one per name.
                    ' Without this test, each read of DescValeTrans_Res would pass another
                    ' condition to AddJoinCondition.
                    If Me._clause.JoinConditions.ContainsKey("DescValeTrans_Res") Then
                        where = Me._clause.JoinConditions("DescValeTrans_Res")
                    Else
                        where = New JoinCondition("DescValeTrans_Res", _Rescisao.Parameters.DescValeTrans_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The second constructor argument is the ValorFixo_Res member of _Rescisao.Parameters.
            ''' That member is the only per-property input besides the key literal.
            ''' </summary>
            Public ReadOnly Property ValorFixo_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorFixo_Res") Then
                        where = Me._clause.JoinConditions("ValorFixo_Res")
                    Else
                        where = New JoinCondition("ValorFixo_Res", _Rescisao.Parameters.ValorFixo_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter never inspects the condition's contents. It checks only whether the key
            ''' exists, then returns or creates the entry.
            ''' </summary>
            Public ReadOnly Property PagaDecTerceiro_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("PagaDecTerceiro_Res") Then
                        where = Me._clause.JoinConditions("PagaDecTerceiro_Res")
                    Else
                        where = New JoinCondition("PagaDecTerceiro_Res", _Rescisao.Parameters.PagaDecTerceiro_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this property is enough to register a condition with the clause. Code that
            ''' only inspects CodSaqueFGTS_Res still changes which conditions the clause holds.
            ''' </summary>
            Public ReadOnly Property CodSaqueFGTS_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("CodSaqueFGTS_Res") Then
                        where = Me._clause.JoinConditions("CodSaqueFGTS_Res")
                    Else
                        where = New JoinCondition("CodSaqueFGTS_Res", _Rescisao.Parameters.CodSaqueFGTS_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' When adding a property in this style, four things must change together: the
            ''' ContainsKey literal, the indexer literal, the name passed to the constructor and the
            ''' Parameters member. Here all four use QtdeDiasFerColetivas_Res.
            ''' </summary>
            Public ReadOnly Property QtdeDiasFerColetivas_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("QtdeDiasFerColetivas_Res") Then
                        where = Me._clause.JoinConditions("QtdeDiasFerColetivas_Res")
                    Else
                        where = New JoinCondition("QtdeDiasFerColetivas_Res", _Rescisao.Parameters.QtdeDiasFerColetivas_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Conditions are registered in the order properties are first read. Reading
            ''' HorasExtras_Res before ValorMediasFerias_Res on a clause holding neither key adds
            ''' HorasExtras_Res first.
            ''' </summary>
            Public ReadOnly Property HorasExtras_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("HorasExtras_Res") Then
                        where = Me._clause.JoinConditions("HorasExtras_Res")
                    Else
                        where = New JoinCondition("HorasExtras_Res", _Rescisao.Parameters.HorasExtras_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This property follows the same steps under the key "ValorMediasFerias_Res". Its
            ''' fixed constructor arguments match every other property, so conditions here differ
            ''' only by key and Parameters member.
            ''' </summary>
            Public ReadOnly Property ValorMediasFerias_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorMediasFerias_Res") Then
                        where = Me._clause.JoinConditions("ValorMediasFerias_Res")
                    Else
                        where = New JoinCondition("ValorMediasFerias_Res", _Rescisao.Parameters.ValorMediasFerias_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If other code has already put an entry under "MesAntFechado_Res" in the dictionary,
            ''' this getter returns that entry and never builds its own.
            ''' </summary>
            Public ReadOnly Property MesAntFechado_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("MesAntFechado_Res") Then
                        where = Me._clause.JoinConditions("MesAntFechado_Res")
                    Else
                        where = New JoinCondition("MesAntFechado_Res", _Rescisao.Parameters.MesAntFechado_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PagaMedia_Res has its own dictionary entry. Its only link to PagaDecTerceiro_Res and
            ''' the other properties is the clause they all write into.
            ''' </summary>
            Public ReadOnly Property PagaMedia_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("PagaMedia_Res") Then
                        where = Me._clause.JoinConditions("PagaMedia_Res")
                    Else
                        where = New JoinCondition("PagaMedia_Res", _Rescisao.Parameters.PagaMedia_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TodosMeses_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("TodosMeses_Res") Then
                        where = Me._clause.JoinConditions("TodosMeses_Res")
                    Else
                        where = New JoinCondition("TodosMeses_Res", _Rescisao.Parameters.TodosMeses_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked trace on an empty clause: ContainsKey returns False, then New JoinCondition,
            ''' AddJoinCondition and Return run. Any later read while the key is present runs only
            ''' ContainsKey, the indexer and Return.
            ''' </summary>
            Public ReadOnly Property ValeTransSalBase_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValeTransSalBase_Res") Then
                        where = Me._clause.JoinConditions("ValeTransSalBase_Res")
                    Else
                        where = New JoinCondition("ValeTransSalBase_Res", _Rescisao.Parameters.ValeTransSalBase_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasTrab_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The indexer is reached only after ContainsKey has confirmed
                    ' "QtdeDiasTrab_Res", so this getter never indexes a key the dictionary lacks.
                    If Me._clause.JoinConditions.ContainsKey("QtdeDiasTrab_Res") Then
                        where = Me._clause.JoinConditions("QtdeDiasTrab_Res")
                    Else
                        where = New JoinCondition("QtdeDiasTrab_Res", _Rescisao.Parameters.QtdeDiasTrab_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Suppose the clause holds none of these keys and ValorProvento_Res, ValorDesconto_Res
            ''' and ValorLiquido_Res are read in that order. That makes three AddJoinCondition
            ''' calls, one per key, in the same order.
            ''' </summary>
            Public ReadOnly Property ValorProvento_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorProvento_Res") Then
                        where = Me._clause.JoinConditions("ValorProvento_Res")
                    Else
                        where = New JoinCondition("ValorProvento_Res", _Rescisao.Parameters.ValorProvento_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDesconto_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The getter compares keys only through ContainsKey. Any rule about matching,
                    ' such as letter case, comes from the dictionary behind JoinConditions rather
                    ' than from this code.
                    If Me._clause.JoinConditions.ContainsKey("ValorDesconto_Res") Then
                        where = Me._clause.JoinConditions("ValorDesconto_Res")
                    Else
                        where = New JoinCondition("ValorDesconto_Res", _Rescisao.Parameters.ValorDesconto_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter takes no arguments, so the condition it builds depends only on the fixed
            ''' literals and _Rescisao.Parameters.ValorLiquido_Res.
            ''' </summary>
            Public ReadOnly Property ValorLiquido_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorLiquido_Res") Then
                        where = Me._clause.JoinConditions("ValorLiquido_Res")
                    Else
                        where = New JoinCondition("ValorLiquido_Res", _Rescisao.Parameters.ValorLiquido_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorFGTS_Res, ValorFGTSDecTerc_Res and ValorTribFGTS_Res each use their own key.
            ''' Reading one neither creates nor returns the condition of another.
            ''' </summary>
            Public ReadOnly Property ValorFGTS_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorFGTS_Res") Then
                        where = Me._clause.JoinConditions("ValorFGTS_Res")
                    Else
                        where = New JoinCondition("ValorFGTS_Res", _Rescisao.Parameters.ValorFGTS_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribINSS_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorTribINSS_Res") Then
                        where = Me._clause.JoinConditions("ValorTribINSS_Res")
                    Else
                        ' The key literal and the Parameters member must stay in step. If this
                        ' line pointed at another Parameters member, the condition named
                        ' "ValorTribINSS_Res" would carry that other member instead.
                        where = New JoinCondition("ValorTribINSS_Res", _Rescisao.Parameters.ValorTribINSS_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Whichever caller reads ValorTribFGTS_Res first decides when its condition joins the
            ''' clause. Later reads, while the key is present, get that stored entry back.
            ''' </summary>
            Public ReadOnly Property ValorTribFGTS_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorTribFGTS_Res") Then
                        where = Me._clause.JoinConditions("ValorTribFGTS_Res")
                    Else
                        where = New JoinCondition("ValorTribFGTS_Res", _Rescisao.Parameters.ValorTribFGTS_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing in this getter removes a condition. Once "ValorTribIRRF_Res" is in the
            ''' dictionary, only code outside this property can take it out.
            ''' </summary>
            Public ReadOnly Property ValorTribIRRF_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorTribIRRF_Res") Then
                        where = Me._clause.JoinConditions("ValorTribIRRF_Res")
                    Else
                        where = New JoinCondition("ValorTribIRRF_Res", _Rescisao.Parameters.ValorTribIRRF_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeFaltas_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("QtdeFaltas_Res") Then
                        where = Me._clause.JoinConditions("QtdeFaltas_Res")
                    Else
                        ' The last constructor argument is the literal "Rescisao", as in every
                        ' property here, so all conditions this class builds carry that same
                        ' value.
                        where = New JoinCondition("QtdeFaltas_Res", _Rescisao.Parameters.QtdeFaltas_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This property is independent of PorcAliqInss_Res further down. Reading one never
            ''' registers the other.
            ''' </summary>
            Public ReadOnly Property PorcAliqIRRF_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("PorcAliqIRRF_Res") Then
                        where = Me._clause.JoinConditions("PorcAliqIRRF_Res")
                    Else
                        where = New JoinCondition("PorcAliqIRRF_Res", _Rescisao.Parameters.PorcAliqIRRF_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeHoraExt_Res and HorasExtras_Res use different keys. Code that reads both adds
            ''' two separate entries to the clause.
            ''' </summary>
            Public ReadOnly Property QtdeHoraExt_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("QtdeHoraExt_Res") Then
                        where = Me._clause.JoinConditions("QtdeHoraExt_Res")
                    Else
                        where = New JoinCondition("QtdeHoraExt_Res", _Rescisao.Parameters.QtdeHoraExt_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This property follows the same steps under the key "QtdeMesDecTerc_Res". Its first
            ''' branch does not call AddJoinCondition, so repeated reads leave the clause's
            ''' conditions unchanged.
            ''' </summary>
            Public ReadOnly Property QtdeMesDecTerc_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("QtdeMesDecTerc_Res") Then
                        where = Me._clause.JoinConditions("QtdeMesDecTerc_Res")
                    Else
                        where = New JoinCondition("QtdeMesDecTerc_Res", _Rescisao.Parameters.QtdeMesDecTerc_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' On a clause where "QtdeMesesFerias_Res" is already present, a read returns the
            ''' existing entry and builds nothing.
            ''' </summary>
            Public ReadOnly Property QtdeMesesFerias_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("QtdeMesesFerias_Res") Then
                        where = Me._clause.JoinConditions("QtdeMesesFerias_Res")
                    Else
                        where = New JoinCondition("QtdeMesesFerias_Res", _Rescisao.Parameters.QtdeMesesFerias_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The If and Else branches are the only two paths. Every read of ValorBaseFerias_Res
            ''' ends at the single Return with whichever condition the branch produced.
            ''' </summary>
            Public ReadOnly Property ValorBaseFerias_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorBaseFerias_Res") Then
                        where = Me._clause.JoinConditions("ValorBaseFerias_Res")
                    Else
                        where = New JoinCondition("ValorBaseFerias_Res", _Rescisao.Parameters.ValorBaseFerias_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorBaseDecTerc_Res and ValorBaseFerias_Res are separate keys with separate
            ''' Parameters members. Keep each pair matched when editing either property.
            ''' </summary>
            Public ReadOnly Property ValorBaseDecTerc_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorBaseDecTerc_Res") Then
                        where = Me._clause.JoinConditions("ValorBaseDecTerc_Res")
                    Else
                        where = New JoinCondition("ValorBaseDecTerc_Res", _Rescisao.Parameters.ValorBaseDecTerc_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This property follows the same get-or-create steps under the key
            ''' "ValorFGTSDecTerc_Res". Its first read adds exactly one condition for that key.
            ''' </summary>
            Public ReadOnly Property ValorFGTSDecTerc_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorFGTSDecTerc_Res") Then
                        where = Me._clause.JoinConditions("ValorFGTSDecTerc_Res")
                    Else
                        where = New JoinCondition("ValorFGTSDecTerc_Res", _Rescisao.Parameters.ValorFGTSDecTerc_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading Complementar_Res does not depend on any other property having been read
            ''' first. Each getter works from the clause's current dictionary alone.
            ''' </summary>
            Public ReadOnly Property Complementar_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Complementar_Res") Then
                        where = Me._clause.JoinConditions("Complementar_Res")
                    Else
                        where = New JoinCondition("Complementar_Res", _Rescisao.Parameters.Complementar_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Parameters member passed here is _Rescisao.Parameters.NumProc_Res. A condition
            ''' created through this property is never built from another member.
            ''' </summary>
            Public ReadOnly Property NumProc_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("NumProc_Res") Then
                        where = Me._clause.JoinConditions("NumProc_Res")
                    Else
                        where = New JoinCondition("NumProc_Res", _Rescisao.Parameters.NumProc_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The key "ValorIndenizacaoAviso_Res" is the longest literal here, and it must match
            ''' the dictionary key character for character. Otherwise reads fall through to the Else
            ''' branch and build new conditions.
            ''' </summary>
            Public ReadOnly Property ValorIndenizacaoAviso_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorIndenizacaoAviso_Res") Then
                        where = Me._clause.JoinConditions("ValorIndenizacaoAviso_Res")
                    Else
                        where = New JoinCondition("ValorIndenizacaoAviso_Res", _Rescisao.Parameters.ValorIndenizacaoAviso_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoRes_Res and TipoResContrato_Res are separate keys, so each keeps its own
            ''' condition in the clause.
            ''' </summary>
            Public ReadOnly Property TipoRes_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("TipoRes_Res") Then
                        where = Me._clause.JoinConditions("TipoRes_Res")
                    Else
                        where = New JoinCondition("TipoRes_Res", _Rescisao.Parameters.TipoRes_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This property follows the same get-or-create steps under the key "UsrCad_Res". It
            ''' changes the clause only on a read that finds the key missing.
            ''' </summary>
            Public ReadOnly Property UsrCad_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("UsrCad_Res") Then
                        where = Me._clause.JoinConditions("UsrCad_Res")
                    Else
                        where = New JoinCondition("UsrCad_Res", _Rescisao.Parameters.UsrCad_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_Res is built with the same Equal starting operand as every other property.
            ''' Any other operand must be set on the returned condition after the read.
            ''' </summary>
            Public ReadOnly Property DataCad_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("DataCad_Res") Then
                        where = Me._clause.JoinConditions("DataCad_Res")
                    Else
                        where = New JoinCondition("DataCad_Res", _Rescisao.Parameters.DataCad_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This property is the counterpart of PorcAliqIRRF_Res and uses its own key
            ''' "PorcAliqInss_Res" and its own Parameters member.
            ''' </summary>
            Public ReadOnly Property PorcAliqInss_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("PorcAliqInss_Res") Then
                        where = Me._clause.JoinConditions("PorcAliqInss_Res")
                    Else
                        where = New JoinCondition("PorcAliqInss_Res", _Rescisao.Parameters.PorcAliqInss_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFGTSDecTerc_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The key "ValorTribFGTSDecTerc_Res" differs from "ValorTribFGTS_Res" and
                    ' "ValorFGTSDecTerc_Res". All three can sit in the clause at once.
                    If Me._clause.JoinConditions.ContainsKey("ValorTribFGTSDecTerc_Res") Then
                        where = Me._clause.JoinConditions("ValorTribFGTSDecTerc_Res")
                    Else
                        where = New JoinCondition("ValorTribFGTSDecTerc_Res", _Rescisao.Parameters.ValorTribFGTSDecTerc_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' On a read that finds "PagarFGTSSefip_Res" missing, AddJoinCondition runs before
            ''' Return. The caller never receives a new condition that the clause has not already
            ''' been given.
            ''' </summary>
            Public ReadOnly Property PagarFGTSSefip_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("PagarFGTSSefip_Res") Then
                        where = Me._clause.JoinConditions("PagarFGTSSefip_Res")
                    Else
                        where = New JoinCondition("PagarFGTSSefip_Res", _Rescisao.Parameters.PagarFGTSSefip_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This property follows the same steps under the key "ValorSalFamilia_Res". Reading it
            ''' leaves every other entry in the dictionary unchanged.
            ''' </summary>
            Public ReadOnly Property ValorSalFamilia_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorSalFamilia_Res") Then
                        where = Me._clause.JoinConditions("ValorSalFamilia_Res")
                    Else
                        where = New JoinCondition("ValorSalFamilia_Res", _Rescisao.Parameters.ValorSalFamilia_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading TipoResContrato_Res before TipoRes_Res on an empty clause registers the
            ''' TipoResContrato_Res condition first.
            ''' </summary>
            Public ReadOnly Property TipoResContrato_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("TipoResContrato_Res") Then
                        where = Me._clause.JoinConditions("TipoResContrato_Res")
                    Else
                        where = New JoinCondition("TipoResContrato_Res", _Rescisao.Parameters.TipoResContrato_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrGerGrrf_Res and DataGerGrrf_Res below are independent. Reading one does not
            ''' create the other's entry.
            ''' </summary>
            Public ReadOnly Property UsrGerGrrf_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("UsrGerGrrf_Res") Then
                        where = Me._clause.JoinConditions("UsrGerGrrf_Res")
                    Else
                        where = New JoinCondition("UsrGerGrrf_Res", _Rescisao.Parameters.UsrGerGrrf_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataGerGrrf_Res is created only when its own key is missing. The presence of
            ''' UsrGerGrrf_Res has no effect on it.
            ''' </summary>
            Public ReadOnly Property DataGerGrrf_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("DataGerGrrf_Res") Then
                        where = Me._clause.JoinConditions("DataGerGrrf_Res")
                    Else
                        where = New JoinCondition("DataGerGrrf_Res", _Rescisao.Parameters.DataGerGrrf_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The argument here is _Rescisao.Parameters.EmpresaProc_Res. It must stay paired with
            ''' the key "EmpresaProc_Res" for the stored condition to carry the matching member.
            ''' </summary>
            Public ReadOnly Property EmpresaProc_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("EmpresaProc_Res") Then
                        where = Me._clause.JoinConditions("EmpresaProc_Res")
                    Else
                        where = New JoinCondition("EmpresaProc_Res", _Rescisao.Parameters.EmpresaProc_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ObraProc_Res and EmpresaProc_Res are read independently. A caller that reads both
            ''' adds two conditions, one per key, on a clause holding neither.
            ''' </summary>
            Public ReadOnly Property ObraProc_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ObraProc_Res") Then
                        where = Me._clause.JoinConditions("ObraProc_Res")
                    Else
                        where = New JoinCondition("ObraProc_Res", _Rescisao.Parameters.ObraProc_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataInicAviso_Res is the last property in this class and uses the same get-or-create
            ''' steps. A new property added after it should copy this block with all four name
            ''' references changed together.
            ''' </summary>
            Public ReadOnly Property DataInicAviso_Res() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("DataInicAviso_Res") Then
                        where = Me._clause.JoinConditions("DataInicAviso_Res")
                    Else
                        where = New JoinCondition("DataInicAviso_Res", _Rescisao.Parameters.DataInicAviso_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

        End Class

    End Class

End Class
