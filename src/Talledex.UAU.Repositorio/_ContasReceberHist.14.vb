' Builds join conditions for the columns of the "ContasReceberHist" table in the DynamicQuery
' layer, and lets callers reach a JoinClause by alias. A caller reads a column property on
' TearOffJoinParameter. The getter looks the column key up in _clause.JoinConditions and, on a
' miss, builds a JoinCondition from the key, the Parameters member of the same name and fixed
' remaining arguments, then passes it to _clause.AddJoinCondition. _clause is the one piece of
' state every getter reads and writes, so which conditions exist depends on which properties have
' been read and in what order, not on their order in the class. JoinsProxy.Item checks the alias
' with Contains before wrapping the stored entry in a new JoinClause, and gives Nothing for an
' unknown alias.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ContasReceberHist
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Get-or-create: the first read builds the condition and registers it on _clause, and
            ''' later reads return that same instance. Reading a property therefore changes _clause,
            ''' even if the caller never uses the result. Every property below follows this pattern.
            ''' Only the column literal and the Parameters member differ.
            ''' </summary>
            Public ReadOnly Property CapDesconto_Prc() As JoinCondition
                Get
                    ' where is local to this getter. Nothing carries from one read to the next
                    ' except what _clause holds, and there is no backing field on
                    ' TearOffJoinParameter itself.
                    Dim where As JoinCondition = Nothing
                    ' The literal checked here must stay identical to the name passed to the
                    ' constructor in the Else branch. Otherwise the cache check misses on every
                    ' read, and each read adds another condition to _clause.
                    If Me._clause.JoinConditions.ContainsKey("CapDesconto_Prc") Then
                        ' Returning the cached instance means settings a caller made on an earlier
                        ' read are kept. A second read does not reset the condition to its
                        ' defaults.
                        where = Me._clause.JoinConditions("CapDesconto_Prc")
                    Else
                        ' New conditions start with the Equal operand and are bound to the
                        ' "ContasReceberHist" table name. Copying a property to another entity's
                        ' class means changing both the column literal and this table literal.
                        where = New JoinCondition("CapDesconto_Prc", Parameters.CapDesconto_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        ' Registration happens only in this branch, so each column is added to
                        ' _clause at most once through these properties.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' The result is never Nothing. It is either the cached condition or the one
                    ' just created and registered.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed on "Anexos_Prc" with a capital P. The key keeps
            ''' the exact casing used here.
            ''' </summary>
            Public ReadOnly Property Anexos_Prc() As JoinCondition
                Get
                    ' Only Me._clause is consulted. Two TearOffJoinParameter instances whose
                    ' _clause differs each build and register their own Anexos_Prc condition.
                    Dim where As JoinCondition = Nothing
                    ' ContainsKey and the indexer read below are two lookups of the same key. The
                    ' indexer runs only after ContainsKey returned True, so it reads an entry
                    ' already present.
                    If Me._clause.JoinConditions.ContainsKey("Anexos_Prc") Then
                        ' No new object is made on this path, and _clause is left unchanged.
                        where = Me._clause.JoinConditions("Anexos_Prc")
                    Else
                        ' The second argument is Parameters.Anexos_Prc, the member named like the
                        ' key. Pasting this line into a new property without changing it would
                        ' register the new key with this column's parameter.
                        where = New JoinCondition("Anexos_Prc", Parameters.Anexos_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        ' Reading Anexos_Prc three times on the same instance calls
                        ' AddJoinCondition once, on the first read, and returns that one object
                        ' all three times.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CapDescontoAntec_Prc", with the uppercase suffix of the two getters above.
            ''' It begins with the same text as "CapDesconto_Prc" but is looked up by its whole key,
            ''' so reading both registers two separate conditions.
            ''' </summary>
            Public ReadOnly Property CapDescontoAntec_Prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CapDescontoAntec_Prc") Then
                        where = Me._clause.JoinConditions("CapDescontoAntec_Prc")
                    Else
                        ' Apart from the key and the Parameters member, the arguments are the same
                        ' fixed values used in every getter: an empty string, the Equal operand,
                        ' False, Nothing and the table literal.
                        where = New JoinCondition("CapDescontoAntec_Prc", Parameters.CapDescontoAntec_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' From here the suffix is a lowercase "_prc". Each literal must match its own property
            ''' exactly as written, not a single normalised casing.
            ''' </summary>
            Public ReadOnly Property CapTaxaBol_prc() As JoinCondition
                Get
                    ' The local starts as Nothing, but both branches of the If assign it before
                    ' the Return, so that starting value is never handed back.
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CapTaxaBol_prc") Then
                        where = Me._clause.JoinConditions("CapTaxaBol_prc")
                    Else
                        ' Built the same way as the ValorTaxaBol_prc condition below, apart from
                        ' key and parameter. Reading both adds two independent entries.
                        where = New JoinCondition("CapTaxaBol_prc", Parameters.CapTaxaBol_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "ValorTaxaBol_prc". It shares nothing with CapTaxaBol_prc except the common
            ''' _clause, so reading one never creates the other.
            ''' </summary>
            Public ReadOnly Property ValorTaxaBol_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValorTaxaBol_prc") Then
                        where = Me._clause.JoinConditions("ValorTaxaBol_prc")
                    Else
                        where = New JoinCondition("ValorTaxaBol_prc", Parameters.ValorTaxaBol_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "NumCtp_prc". Read once and the condition stays in _clause for the life of
            ''' that join parameter.
            ''' </summary>
            Public ReadOnly Property NumCtp_prc() As JoinCondition
                Get
                    ' Each read starts by checking _clause, so the outcome depends on whether any
                    ' earlier code on this instance has already read NumCtp_prc.
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumCtp_prc") Then
                        where = Me._clause.JoinConditions("NumCtp_prc")
                    Else
                        ' The third, fifth and sixth arguments ("", False, Nothing) are the same
                        ' in every getter. Only the first two arguments change from column to
                        ' column.
                        where = New JoinCondition("NumCtp_prc", Parameters.NumCtp_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "OrigemCusta_prc". Because registration happens only when a getter runs, a
            ''' query whose code never reads this property carries no condition for this column.
            ''' </summary>
            Public ReadOnly Property OrigemCusta_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("OrigemCusta_prc") Then
                        where = Me._clause.JoinConditions("OrigemCusta_prc")
                    Else
                        ' The table literal "ContasReceberHist" is repeated in each constructor
                        ' call rather than kept in one place. A rename has to touch every getter.
                        where = New JoinCondition("OrigemCusta_prc", Parameters.OrigemCusta_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' First of a run of keys starting with "Cobrar". Reading CobrarMulta_prc and then
            ''' CobrarJurosAtr_prc leaves two new conditions, handed to AddJoinCondition in that
            ''' order.
            ''' </summary>
            Public ReadOnly Property CobrarMulta_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarMulta_prc") Then
                        ' On this path the condition returned is whatever object was stored under
                        ' the key, including any changes made to it through an earlier read.
                        where = Me._clause.JoinConditions("CobrarMulta_prc")
                    Else
                        where = New JoinCondition("CobrarMulta_prc", Parameters.CobrarMulta_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CobrarJurosAtr_prc". It is distinct from the CobrarJurosProRata keys
            ''' further down despite the shared prefix, because the lookup uses the whole string.
            ''' </summary>
            Public ReadOnly Property CobrarJurosAtr_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarJurosAtr_prc") Then
                        where = Me._clause.JoinConditions("CobrarJurosAtr_prc")
                    Else
                        where = New JoinCondition("CobrarJurosAtr_prc", Parameters.CobrarJurosAtr_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CobrarTxAdm_prc". The Parameters member passed below must be the one with
            ''' this exact name, or the condition is stored under this key but bound to another
            ''' column's parameter.
            ''' </summary>
            Public ReadOnly Property CobrarTxAdm_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarTxAdm_prc") Then
                        where = Me._clause.JoinConditions("CobrarTxAdm_prc")
                    Else
                        where = New JoinCondition("CobrarTxAdm_prc", Parameters.CobrarTxAdm_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The check and the add are separate steps with no lock. The get-or-create holds only
            ''' while one thread at a time reads properties of the same instance.
            ''' </summary>
            Public ReadOnly Property CobrarImposto_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarImposto_prc") Then
                        where = Me._clause.JoinConditions("CobrarImposto_prc")
                    Else
                        where = New JoinCondition("CobrarImposto_prc", Parameters.CobrarImposto_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CobrarCorrecao_prc". A first read returns a condition set to Equal;
            ''' anything else a caller needs is applied to the returned object.
            ''' </summary>
            Public ReadOnly Property CobrarCorrecao_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarCorrecao_prc") Then
                        where = Me._clause.JoinConditions("CobrarCorrecao_prc")
                    Else
                        where = New JoinCondition("CobrarCorrecao_prc", Parameters.CobrarCorrecao_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The key "CobrarCPMF_prc" has an uppercase run in the middle. The ContainsKey,
            ''' indexer and constructor literals in this getter must all keep that spelling.
            ''' </summary>
            Public ReadOnly Property CobrarCPMF_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarCPMF_prc") Then
                        where = Me._clause.JoinConditions("CobrarCPMF_prc")
                    Else
                        where = New JoinCondition("CobrarCPMF_prc", Parameters.CobrarCPMF_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "RepassarLocador_prc". The pattern is the same as above, so this condition
            ''' is also registered on first read.
            ''' </summary>
            Public ReadOnly Property RepassarLocador_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' When the key is absent, execution falls to the Else branch, which is the
                    ' only place this getter changes _clause.
                    If Me._clause.JoinConditions.ContainsKey("RepassarLocador_prc") Then
                        where = Me._clause.JoinConditions("RepassarLocador_prc")
                    Else
                        where = New JoinCondition("RepassarLocador_prc", Parameters.RepassarLocador_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        ' After this call, later reads of RepassarLocador_prc on the same instance
                        ' take the ContainsKey branch above.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Paired with CapDescontoCusta_prc below. The two keys differ only in their leading
            ''' part, so copying between them means changing that part in all three literals and in
            ''' the Parameters member.
            ''' </summary>
            Public ReadOnly Property ValDescontoCusta_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValDescontoCusta_prc") Then
                        where = Me._clause.JoinConditions("ValDescontoCusta_prc")
                    Else
                        where = New JoinCondition("ValDescontoCusta_prc", Parameters.ValDescontoCusta_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CapDescontoCusta_prc", one of several keys starting with "CapDesconto".
            ''' Each is a separate entry in _clause.
            ''' </summary>
            Public ReadOnly Property CapDescontoCusta_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CapDescontoCusta_prc") Then
                        where = Me._clause.JoinConditions("CapDescontoCusta_prc")
                    Else
                        where = New JoinCondition("CapDescontoCusta_prc", Parameters.CapDescontoCusta_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "ValDescontoImposto_prc". Its pattern, arguments and registration match
            ''' ValDescontoCusta_prc; only the key and parameter differ.
            ''' </summary>
            Public ReadOnly Property ValDescontoImposto_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValDescontoImposto_prc") Then
                        where = Me._clause.JoinConditions("ValDescontoImposto_prc")
                    Else
                        where = New JoinCondition("ValDescontoImposto_prc", Parameters.ValDescontoImposto_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "TotParcGrupo_prc", the last lowercase-suffix key before the uppercase run
            ''' that starts at DataCad_Prc.
            ''' </summary>
            Public ReadOnly Property TotParcGrupo_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TotParcGrupo_prc") Then
                        where = Me._clause.JoinConditions("TotParcGrupo_prc")
                    Else
                        where = New JoinCondition("TotParcGrupo_prc", Parameters.TotParcGrupo_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back to an uppercase "_Prc" suffix for this key and the next three properties. Keep
            ''' each literal as it stands when editing.
            ''' </summary>
            Public ReadOnly Property DataCad_Prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataCad_Prc") Then
                        where = Me._clause.JoinConditions("DataCad_Prc")
                    Else
                        ' As everywhere in this class, the first argument and the ContainsKey
                        ' literal share one spelling, here "DataCad_Prc" with the uppercase
                        ' suffix.
                        where = New JoinCondition("DataCad_Prc", Parameters.DataCad_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "DtJurosComJuros_Prc". The Parameters member passed below keeps the same
            ''' uppercase suffix as the key.
            ''' </summary>
            Public ReadOnly Property DtJurosComJuros_Prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DtJurosComJuros_Prc") Then
                        where = Me._clause.JoinConditions("DtJurosComJuros_Prc")
                    Else
                        where = New JoinCondition("DtJurosComJuros_Prc", Parameters.DtJurosComJuros_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "Obs_Prc". On an instance whose _clause holds k conditions, the first read
            ''' leaves k + 1, and every later read still leaves k + 1 and returns the object created
            ''' then.
            ''' </summary>
            Public ReadOnly Property Obs_Prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Obs_Prc") Then
                        where = Me._clause.JoinConditions("Obs_Prc")
                    Else
                        where = New JoinCondition("Obs_Prc", Parameters.Obs_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "DataIniPeriodoAluguel_prc" with a lowercase suffix again, as are the
            ''' properties that follow.
            ''' </summary>
            Public ReadOnly Property DataIniPeriodoAluguel_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataIniPeriodoAluguel_prc") Then
                        where = Me._clause.JoinConditions("DataIniPeriodoAluguel_prc")
                    Else
                        ' The Parameters member name matches the key exactly, including the
                        ' lowercase "_prc".
                        where = New JoinCondition("DataIniPeriodoAluguel_prc", Parameters.DataIniPeriodoAluguel_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' "CapRepasse_Prc" uses the uppercase suffix, unlike its neighbours. The ContainsKey
            ''' literal and the constructor literal must both keep it.
            ''' </summary>
            Public ReadOnly Property CapRepasse_Prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CapRepasse_Prc") Then
                        where = Me._clause.JoinConditions("CapRepasse_Prc")
                    Else
                        ' A lowercase "CapRepasse_prc" here would register a separate key from the
                        ' one checked above, and the cache would never hit.
                        where = New JoinCondition("CapRepasse_Prc", Parameters.CapRepasse_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "NumeroBanco_prc". Reading this and ContaBanco_prc registers two
            ''' conditions, one per column, both bound to the same table name.
            ''' </summary>
            Public ReadOnly Property NumeroBanco_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumeroBanco_prc") Then
                        where = Me._clause.JoinConditions("NumeroBanco_prc")
                    Else
                        where = New JoinCondition("NumeroBanco_prc", Parameters.NumeroBanco_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "ContaBanco_prc". It is independent of NumeroBanco_prc; reading one does
            ''' not register the other.
            ''' </summary>
            Public ReadOnly Property ContaBanco_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ContaBanco_prc") Then
                        where = Me._clause.JoinConditions("ContaBanco_prc")
                    Else
                        where = New JoinCondition("ContaBanco_prc", Parameters.ContaBanco_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "NumPcb_prc". This getter has no link to any other property here; its only
            ''' effect outside the return value is the one possible AddJoinCondition call.
            ''' </summary>
            Public ReadOnly Property NumPcb_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumPcb_prc") Then
                        where = Me._clause.JoinConditions("NumPcb_prc")
                    Else
                        where = New JoinCondition("NumPcb_prc", Parameters.NumPcb_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Paired with PorcSegJuros_prc below. The keys differ only in the leading word, so
            ''' each getter must keep its own prefix in every literal.
            ''' </summary>
            Public ReadOnly Property DataSegJuros_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataSegJuros_prc") Then
                        where = Me._clause.JoinConditions("DataSegJuros_prc")
                    Else
                        where = New JoinCondition("DataSegJuros_prc", Parameters.DataSegJuros_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "PorcSegJuros_prc", with Parameters.PorcSegJuros_prc as its parameter.
            ''' </summary>
            Public ReadOnly Property PorcSegJuros_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("PorcSegJuros_prc") Then
                        where = Me._clause.JoinConditions("PorcSegJuros_prc")
                    Else
                        where = New JoinCondition("PorcSegJuros_prc", Parameters.PorcSegJuros_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CarenciaAtraso_prc". This is a shorter key than CarenciaAtrasoCorrecao_prc
            ''' below, but lookups compare whole keys, so each has its own entry.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CarenciaAtraso_prc") Then
                        where = Me._clause.JoinConditions("CarenciaAtraso_prc")
                    Else
                        where = New JoinCondition("CarenciaAtraso_prc", Parameters.CarenciaAtraso_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CarenciaAtrasoCorrecao_prc". Reading it does not find or create the
            ''' CarenciaAtraso_prc entry.
            ''' </summary>
            Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_prc") Then
                        where = Me._clause.JoinConditions("CarenciaAtrasoCorrecao_prc")
                    Else
                        where = New JoinCondition("CarenciaAtrasoCorrecao_prc", Parameters.CarenciaAtrasoCorrecao_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CobrarJurosProRata_prc". The condition is separate from the longer
            ''' CobrarJurosProRataPrimeiroMes_prc key further down.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRata_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarJurosProRata_prc") Then
                        where = Me._clause.JoinConditions("CobrarJurosProRata_prc")
                    Else
                        where = New JoinCondition("CobrarJurosProRata_prc", Parameters.CobrarJurosProRata_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "TipoSeguro_prc". Its fixed arguments are the same as every other getter's.
            ''' </summary>
            Public ReadOnly Property TipoSeguro_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoSeguro_prc") Then
                        where = Me._clause.JoinConditions("TipoSeguro_prc")
                    Else
                        where = New JoinCondition("TipoSeguro_prc", Parameters.TipoSeguro_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the longest key in the class. Any change to it must be made in all three
            ''' places: the ContainsKey check, the indexer read and the constructor.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarJurosProRataPrimeiroMes_prc") Then
                        where = Me._clause.JoinConditions("CobrarJurosProRataPrimeiroMes_prc")
                    Else
                        ' Parameters.CobrarJurosProRataPrimeiroMes_prc must also change if the key
                        ' changes, so that key and parameter stay the same column.
                        where = New JoinCondition("CobrarJurosProRataPrimeiroMes_prc", Parameters.CobrarJurosProRataPrimeiroMes_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CapDescontoCondicional_prc", a further key starting with "CapDesconto".
            ''' Reading every CapDesconto getter leaves one entry per key.
            ''' </summary>
            Public ReadOnly Property CapDescontoCondicional_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CapDescontoCondicional_prc") Then
                        where = Me._clause.JoinConditions("CapDescontoCondicional_prc")
                    Else
                        where = New JoinCondition("CapDescontoCondicional_prc", Parameters.CapDescontoCondicional_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "Renegociada_prc". Like the rest, the first read adds to _clause and later
            ''' reads only look up.
            ''' </summary>
            Public ReadOnly Property Renegociada_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Renegociada_prc") Then
                        where = Me._clause.JoinConditions("Renegociada_prc")
                    Else
                        where = New JoinCondition("Renegociada_prc", Parameters.Renegociada_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The last column exposed here. A column added to the table gets a join condition only
            ''' if a property with the same pattern is added to this class.
            ''' </summary>
            Public ReadOnly Property NumMdrPreferencial_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumMdrPreferencial_prc") Then
                        ' Reached only when an earlier read on this instance has already
                        ' registered the key.
                        where = Me._clause.JoinConditions("NumMdrPreferencial_prc")
                    Else
                        ' The Parameters member is named like the key, so key, parameter and
                        ' column stay matched.
                        where = New JoinCondition("NumMdrPreferencial_prc", Parameters.NumMdrPreferencial_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' This is the same object that was stored in _clause on the first read, so
                    ' changes made through it reach the shared clause.
                    Return where
                End Get
            End Property

        End Class

    End Class
#End Region

    ''' <summary>
    ''' Hidden from COM clients. The proxy is meant for .NET callers only.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Explicit parameterless constructor. It does nothing beyond the base type's own
        ''' initialisation.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Overloads hides the base indexer with the same signature only when called through a
        ''' JoinsProxy reference. Through a ListJoinsParameter reference the base indexer runs, and
        ''' it does not return a JoinClause.
        ''' </summary>
        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As [String]) As JoinClause
            Get
                ' A missing alias is checked first, so an unknown alias never reaches MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wraps the stored entry on every read. Two reads of the same
                    ' alias give different wrapper objects, so compare them by content, not by
                    ' reference. The alias is looked up twice: once by Contains and once here.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                ' An unknown alias yields Nothing instead of an exception. Callers must test for
                ' Nothing before using the result.
                Return Nothing
            End Get
        End Property

    End Class

End Class
