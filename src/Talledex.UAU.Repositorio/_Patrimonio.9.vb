' Gives query-building code one equality join condition per column property, each tagged with the
' string "Patrimonio", reached through a proxy that maps a joined alias to a JoinClause. A caller
' indexes JoinsProxy with an alias, gets a new JoinClause around that alias's joined parameter,
' and then reads a column property on TearOffJoinParameter. Each such property looks up its column
' name in _clause.JoinConditions. It either returns the stored condition or builds one from the
' matching Parameters member and registers it with AddJoinCondition. That JoinConditions
' collection is the state the properties share, and they add a condition only on a first read. The
' System.Runtime.InteropServices import supplies the ComVisible attribute used on JoinsProxy.
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _Patrimonio
    Inherits UAU.DAL.SqlClientEntity

#Region "JoinClause Class"
    Partial Public Class JoinClause
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Returns the equality join condition for PrecoLoc_Pat on this clause. It is built and
            ''' registered on the first read only, and later reads return that same instance, so
            ''' changes made to it stay with the join.
            ''' </summary>
            Public ReadOnly Property PrecoLoc_Pat() As DAL.JoinCondition
                Get
                    ' Reading the property has a side effect. The first read adds a condition to
                    ' the clause, even if the caller only inspects it. The check and the add are
                    ' separate steps, so use one clause from one thread at a time.
                    If Me._clause.JoinConditions.ContainsKey("PrecoLoc_Pat") Then
                        ' In Visual Basic, assigning to the property name sets the value the
                        ' getter returns. This is why neither branch has an explicit Return.
                        PrecoLoc_Pat = Me._clause.JoinConditions("PrecoLoc_Pat")
                    Else
                        ' The name given here must be the same string as the key checked above.
                        ' The getter relies on AddJoinCondition storing the condition under that
                        ' name. If the two differ, every read misses the lookup and adds another
                        ' condition.
                        PrecoLoc_Pat = New DAL.JoinCondition("PrecoLoc_Pat", Parameters.PrecoLoc_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        ' Without this registration each read would build a fresh condition.
                        ' Settings made on an earlier result would then be lost to the join.
                        Me._clause.AddJoinCondition(PrecoLoc_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Every property below repeats the PrecoLoc_Pat pattern. The lookup key, the
            ''' constructor name and the Parameters member all use one spelling, and a new column
            ''' needs all three to match.
            ''' </summary>
            Public ReadOnly Property CodDeprec_Pat() As DAL.JoinCondition
                Get
                    ' Worked trace: on a clause whose JoinConditions lacks "CodDeprec_Pat", this
                    ' test is False, so the Else branch builds and registers a condition. A second
                    ' read then finds the key and takes the first branch, so two reads leave one
                    ' entry, not two.
                    If Me._clause.JoinConditions.ContainsKey("CodDeprec_Pat") Then
                        ' Only the key string picks the returned object, and the stored
                        ' condition's own name and parameter are not checked. Whatever was
                        ' registered under "CodDeprec_Pat", by this getter or by other code, comes
                        ' back as it is.
                        CodDeprec_Pat = Me._clause.JoinConditions("CodDeprec_Pat")
                    Else
                        ' The arguments after the parameter are the same in every property: "",
                        ' Equal, False, Nothing and "Patrimonio". Changing them here affects only
                        ' this column.
                        CodDeprec_Pat = New DAL.JoinCondition("CodDeprec_Pat", Parameters.CodDeprec_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        ' If AddJoinCondition throws, the exception leaves the getter and the
                        ' caller gets no condition. The new object then lives only in this call,
                        ' since nothing else here holds a reference to it.
                        Me._clause.AddJoinCondition(CodDeprec_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Each column has its own key, so the properties never share a condition. Reading
            ''' TempoMinLoc_Pat after CodDeprec_Pat adds a second entry instead of returning the
            ''' first.
            ''' </summary>
            Public ReadOnly Property TempoMinLoc_Pat() As DAL.JoinCondition
                Get
                    ' The key is a string literal and is not taken from the property name. An
                    ' identifier rename of the property leaves this literal and the constructor
                    ' name unchanged, so edit them by hand to keep all spellings in step.
                    If Me._clause.JoinConditions.ContainsKey("TempoMinLoc_Pat") Then
                        TempoMinLoc_Pat = Me._clause.JoinConditions("TempoMinLoc_Pat")
                    Else
                        ' Parameters.TempoMinLoc_Pat is read only on this branch. Once the
                        ' condition is stored, later reads never touch Parameters again and return
                        ' the condition built on the first read.
                        TempoMinLoc_Pat = New DAL.JoinCondition("TempoMinLoc_Pat", Parameters.TempoMinLoc_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(TempoMinLoc_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ReadOnly means there is no setter, so callers cannot put a different condition in
            ''' this slot through the property. They work with the object it returns, which is the
            ''' one held by the clause.
            ''' </summary>
            Public ReadOnly Property Status_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Status_Pat") Then
                        ' The getter stores its result nowhere but in _clause.JoinConditions. Two
                        ' TearOffJoinParameter objects over the same clause therefore see and
                        ' return the same condition.
                        Status_Pat = Me._clause.JoinConditions("Status_Pat")
                    Else
                        Status_Pat = New DAL.JoinCondition("Status_Pat", Parameters.Status_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(Status_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace across properties: reading Anexos_Pat, then Status_Pat, then Anexos_Pat again
            ''' on an empty clause adds two conditions. The third read hits the Anexos_Pat key and
            ''' adds nothing.
            ''' </summary>
            Public ReadOnly Property Anexos_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Anexos_Pat") Then
                        Anexos_Pat = Me._clause.JoinConditions("Anexos_Pat")
                    Else
                        ' Equal is fixed here when the object is built, and the getter never
                        ' revisits the operand. Editing it here affects only conditions built
                        ' after the change, not ones already stored in a clause.
                        Anexos_Pat = New DAL.JoinCondition("Anexos_Pat", Parameters.Anexos_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(Anexos_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The state lives in _clause, so the order in which callers first read these
            ''' properties is the order in which conditions reach AddJoinCondition. Nothing here
            ''' sorts them.
            ''' </summary>
            Public ReadOnly Property UsrFurt_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrFurt_Pat") Then
                        UsrFurt_Pat = Me._clause.JoinConditions("UsrFurt_Pat")
                    Else
                        UsrFurt_Pat = New DAL.JoinCondition("UsrFurt_Pat", Parameters.UsrFurt_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        ' Inside the getter, the bare name UsrFurt_Pat is the getter's return
                        ' variable and not a new call of the property. Passing it to
                        ' AddJoinCondition therefore causes no recursion.
                        Me._clause.AddJoinCondition(UsrFurt_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A hit costs two lookups, ContainsKey and then the indexer, and both use the same
            ''' literal. Keep the two literals identical, because if only the indexer's literal
            ''' changed, the hit branch would ask for a key the test did not check.
            ''' </summary>
            Public ReadOnly Property DataCadFurt_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataCadFurt_Pat") Then
                        DataCadFurt_Pat = Me._clause.JoinConditions("DataCadFurt_Pat")
                    Else
                        DataCadFurt_Pat = New DAL.JoinCondition("DataCadFurt_Pat", Parameters.DataCadFurt_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(DataCadFurt_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property ObsFurt_Pat() As DAL.JoinCondition
                Get
                    ' If _clause or its JoinConditions is Nothing, this first test throws a
                    ' NullReferenceException. A TearOffJoinParameter must have a clause before any
                    ' column property is read.
                    If Me._clause.JoinConditions.ContainsKey("ObsFurt_Pat") Then
                        ObsFurt_Pat = Me._clause.JoinConditions("ObsFurt_Pat")
                    Else
                        ObsFurt_Pat = New DAL.JoinCondition("ObsFurt_Pat", Parameters.ObsFurt_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(ObsFurt_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The constructor runs only on a miss, so with single-threaded use a JoinCondition is
            ''' created at most once per key per clause. Misses are the only reads that allocate.
            ''' </summary>
            Public ReadOnly Property CodMarca_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodMarca_Pat") Then
                        CodMarca_Pat = Me._clause.JoinConditions("CodMarca_Pat")
                    Else
                        CodMarca_Pat = New DAL.JoinCondition("CodMarca_Pat", Parameters.CodMarca_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(CodMarca_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The getter adds a condition, so tools that evaluate properties, such as a debugger
            ''' watch or a property grid, can add conditions just by showing this object. A
            ''' reflection loop over all properties has the same effect.
            ''' </summary>
            Public ReadOnly Property CapDep_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapDep_Pat") Then
                        CapDep_Pat = Me._clause.JoinConditions("CapDep_Pat")
                    Else
                        CapDep_Pat = New DAL.JoinCondition("CapDep_Pat", Parameters.CapDep_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(CapDep_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property DataVenda_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataVenda_Pat") Then
                        DataVenda_Pat = Me._clause.JoinConditions("DataVenda_Pat")
                    Else
                        DataVenda_Pat = New DAL.JoinCondition("DataVenda_Pat", Parameters.DataVenda_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(DataVenda_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property DataDescarte_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataDescarte_Pat") Then
                        DataDescarte_Pat = Me._clause.JoinConditions("DataDescarte_Pat")
                    Else
                        DataDescarte_Pat = New DAL.JoinCondition("DataDescarte_Pat", Parameters.DataDescarte_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(DataDescarte_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrVenda_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrVenda_Pat") Then
                        UsrVenda_Pat = Me._clause.JoinConditions("UsrVenda_Pat")
                    Else
                        UsrVenda_Pat = New DAL.JoinCondition("UsrVenda_Pat", Parameters.UsrVenda_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(UsrVenda_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' UsrVenda_Pat and UsrDescarte_Pat differ only in the middle of the name. If a copied
            ''' block kept one literal from the other, one property would return the other column's
            ''' condition.
            ''' </summary>
            Public ReadOnly Property UsrDescarte_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrDescarte_Pat") Then
                        UsrDescarte_Pat = Me._clause.JoinConditions("UsrDescarte_Pat")
                    Else
                        UsrDescarte_Pat = New DAL.JoinCondition("UsrDescarte_Pat", Parameters.UsrDescarte_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(UsrDescarte_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property CodLocArm_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodLocArm_Pat") Then
                        CodLocArm_Pat = Me._clause.JoinConditions("CodLocArm_Pat")
                    Else
                        CodLocArm_Pat = New DAL.JoinCondition("CodLocArm_Pat", Parameters.CodLocArm_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(CodLocArm_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property Complemento_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Complemento_Pat") Then
                        Complemento_Pat = Me._clause.JoinConditions("Complemento_Pat")
                    Else
                        Complemento_Pat = New DAL.JoinCondition("Complemento_Pat", Parameters.Complemento_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(Complemento_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property CodEstCons_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodEstCons_Pat") Then
                        CodEstCons_Pat = Me._clause.JoinConditions("CodEstCons_Pat")
                    Else
                        CodEstCons_Pat = New DAL.JoinCondition("CodEstCons_Pat", Parameters.CodEstCons_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(CodEstCons_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The "", False and Nothing arguments are literals that depend on neither the clause
            ''' nor earlier reads. Every clause therefore gets the same settings for this column
            ''' when its condition is first built.
            ''' </summary>
            Public ReadOnly Property ValPrecoUnit_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValPrecoUnit_Pat") Then
                        ValPrecoUnit_Pat = Me._clause.JoinConditions("ValPrecoUnit_Pat")
                    Else
                        ValPrecoUnit_Pat = New DAL.JoinCondition("ValPrecoUnit_Pat", Parameters.ValPrecoUnit_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(ValPrecoUnit_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property CapFinal_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapFinal_Pat") Then
                        CapFinal_Pat = Me._clause.JoinConditions("CapFinal_Pat")
                    Else
                        CapFinal_Pat = New DAL.JoinCondition("CapFinal_Pat", Parameters.CapFinal_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(CapFinal_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key keeps the lowercase "_pat" ending used by the property and the Parameters
            ''' member. Renaming one side alone breaks the match with the stored condition.
            ''' </summary>
            Public ReadOnly Property IndUtilizacaoBem_pat() As DAL.JoinCondition
                Get
                    ' The lookup uses "IndUtilizacaoBem_pat" exactly as written. Whether a key
                    ' spelled with "_Pat" would also match depends on the comparer JoinConditions
                    ' uses, so rely on neither case.
                    If Me._clause.JoinConditions.ContainsKey("IndUtilizacaoBem_pat") Then
                        IndUtilizacaoBem_pat = Me._clause.JoinConditions("IndUtilizacaoBem_pat")
                    Else
                        ' The constructor name also ends in lowercase "_pat". It must stay
                        ' identical to the key checked above.
                        IndUtilizacaoBem_pat = New DAL.JoinCondition("IndUtilizacaoBem_pat", Parameters.IndUtilizacaoBem_pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(IndUtilizacaoBem_pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property PrecoLocImprodutivo_Pat() As DAL.JoinCondition
                Get
                    ' PrecoLoc_Pat is the start of this key, but ContainsKey compares whole keys.
                    ' The two columns keep separate entries, and reading one never returns the
                    ' other.
                    If Me._clause.JoinConditions.ContainsKey("PrecoLocImprodutivo_Pat") Then
                        PrecoLocImprodutivo_Pat = Me._clause.JoinConditions("PrecoLocImprodutivo_Pat")
                    Else
                        PrecoLocImprodutivo_Pat = New DAL.JoinCondition("PrecoLocImprodutivo_Pat", Parameters.PrecoLocImprodutivo_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(PrecoLocImprodutivo_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property NumVen_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumVen_Pat") Then
                        NumVen_Pat = Me._clause.JoinConditions("NumVen_Pat")
                    Else
                        NumVen_Pat = New DAL.JoinCondition("NumVen_Pat", Parameters.NumVen_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(NumVen_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorVen_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValorVen_Pat") Then
                        ValorVen_Pat = Me._clause.JoinConditions("ValorVen_Pat")
                    Else
                        ValorVen_Pat = New DAL.JoinCondition("ValorVen_Pat", Parameters.ValorVen_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(ValorVen_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAlt_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_Pat") Then
                        DataAlt_Pat = Me._clause.JoinConditions("DataAlt_Pat")
                    Else
                        DataAlt_Pat = New DAL.JoinCondition("DataAlt_Pat", Parameters.DataAlt_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(DataAlt_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A key that is never read is never added, so an unread property such as this one adds
            ''' nothing to the join. The clause holds only the conditions that callers have asked
            ''' for.
            ''' </summary>
            Public ReadOnly Property UsrAlt_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_Pat") Then
                        UsrAlt_Pat = Me._clause.JoinConditions("UsrAlt_Pat")
                    Else
                        UsrAlt_Pat = New DAL.JoinCondition("UsrAlt_Pat", Parameters.UsrAlt_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(UsrAlt_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property AprovDesap_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("AprovDesap_Pat") Then
                        AprovDesap_Pat = Me._clause.JoinConditions("AprovDesap_Pat")
                    Else
                        AprovDesap_Pat = New DAL.JoinCondition("AprovDesap_Pat", Parameters.AprovDesap_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(AprovDesap_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAprov_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataAprov_Pat") Then
                        DataAprov_Pat = Me._clause.JoinConditions("DataAprov_Pat")
                    Else
                        DataAprov_Pat = New DAL.JoinCondition("DataAprov_Pat", Parameters.DataAprov_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(DataAprov_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrAprov_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrAprov_Pat") Then
                        UsrAprov_Pat = Me._clause.JoinConditions("UsrAprov_Pat")
                    Else
                        UsrAprov_Pat = New DAL.JoinCondition("UsrAprov_Pat", Parameters.UsrAprov_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(UsrAprov_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Peso_Pat, Altura_Pat and Largura_Pat come one after another with identical
            ''' arguments. Only the key string and the Parameters member keep their conditions
            ''' apart.
            ''' </summary>
            Public ReadOnly Property Peso_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Peso_Pat") Then
                        Peso_Pat = Me._clause.JoinConditions("Peso_Pat")
                    Else
                        Peso_Pat = New DAL.JoinCondition("Peso_Pat", Parameters.Peso_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(Peso_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property Altura_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Altura_Pat") Then
                        Altura_Pat = Me._clause.JoinConditions("Altura_Pat")
                    Else
                        Altura_Pat = New DAL.JoinCondition("Altura_Pat", Parameters.Altura_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(Altura_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property Largura_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Largura_Pat") Then
                        Largura_Pat = Me._clause.JoinConditions("Largura_Pat")
                    Else
                        Largura_Pat = New DAL.JoinCondition("Largura_Pat", Parameters.Largura_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(Largura_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property Depreciar_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Depreciar_Pat") Then
                        Depreciar_Pat = Me._clause.JoinConditions("Depreciar_Pat")
                    Else
                        Depreciar_Pat = New DAL.JoinCondition("Depreciar_Pat", Parameters.Depreciar_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(Depreciar_Pat)
                    End If
                End Get
            End Property

            Public ReadOnly Property NumMscPlc_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumMscPlc_Pat") Then
                        NumMscPlc_Pat = Me._clause.JoinConditions("NumMscPlc_Pat")
                    Else
                        NumMscPlc_Pat = New DAL.JoinCondition("NumMscPlc_Pat", Parameters.NumMscPlc_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(NumMscPlc_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The getter passes Parameters.AnoPlc_Pat through unchanged, so what the built
            ''' condition compares against comes entirely from that member.
            ''' </summary>
            Public ReadOnly Property AnoPlc_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("AnoPlc_Pat") Then
                        AnoPlc_Pat = Me._clause.JoinConditions("AnoPlc_Pat")
                    Else
                        AnoPlc_Pat = New DAL.JoinCondition("AnoPlc_Pat", Parameters.AnoPlc_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(AnoPlc_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' With single-threaded use each property adds at most one condition under its key. If
            ''' AddJoinCondition keys each condition by its name, reading all 36 properties in this
            ''' file once on an empty clause leaves 36 entries.
            ''' </summary>
            Public ReadOnly Property ContaPlc_Pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ContaPlc_Pat") Then
                        ContaPlc_Pat = Me._clause.JoinConditions("ContaPlc_Pat")
                    Else
                        ContaPlc_Pat = New DAL.JoinCondition("ContaPlc_Pat", Parameters.ContaPlc_Pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(ContaPlc_Pat)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Like IndUtilizacaoBem_pat, this key ends in lowercase "_pat". Keep the key, the
            ''' constructor name and the Parameters member spelled alike.
            ''' </summary>
            Public ReadOnly Property ItemEssencial_pat() As DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ItemEssencial_pat") Then
                        ' The condition comes straight from the clause. If other code removed the
                        ' "ItemEssencial_pat" entry, the next read would miss, build a fresh
                        ' condition with the default arguments and add it, and settings made on
                        ' the old object would no longer reach the join.
                        ItemEssencial_pat = Me._clause.JoinConditions("ItemEssencial_pat")
                    Else
                        ' Built the same way as the other columns. Only the name and the
                        ' Parameters member differ.
                        ItemEssencial_pat = New DAL.JoinCondition("ItemEssencial_pat", Parameters.ItemEssencial_pat, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(ItemEssencial_pat)
                    End If
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this type out of COM type information, whatever the assembly-level
    ''' setting is.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' This is the default property, so callers can index the proxy directly with an alias. An
        ''' alias that is not in the list gives Nothing instead of an exception. Check the result
        ''' before reading a column property from it.
        ''' </summary>
        Default Public ReadOnly Property JoinColumns(ByVal JoinedAlias As String) As JoinClause
            Get
                ' This Contains check is what turns an unknown alias into Nothing. Removing it
                ' would pass a missing alias straight to Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every read, and the proxy caches none. Keep the
                    ' result if several column properties are needed from the same alias.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Returning Nothing instead of an empty JoinClause lets a caller tell a
                    ' missing alias from a present one with a single Is Nothing test. Reading a
                    ' column property through proxy("unknown") without that test throws
                    ' NullReferenceException at the caller.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

End Class
