' Extends the partial entity class _PendenciaFinanceiraHCM with two helpers for building joined
' queries over its columns. JoinClause.TearOffJoinParameter has one read-only property per column.
' Each read looks up a JoinCondition by the column's name in the wrapped clause's JoinConditions.
' When none is found, the read builds one with fixed defaults, registers it through
' AddJoinCondition and returns it. JoinsProxy is a ListJoinsParameter whose string indexer finds a
' join by alias and wraps it in a fresh JoinClause. All state lives in the clause held in _clause,
' so the conditions it carries depend on which column properties were read against it.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _PendenciaFinanceiraHCM
    Inherits SqlClientEntity

#Region "Aliased Tear-Off Class"

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Reading this property changes the clause. The first read adds a condition for
            ''' the column. Every later read returns that registered instance instead of
            ''' building a new one. Each property below follows the same get-or-create pattern
            ''' for its own column.
            ''' </summary>
            Public ReadOnly Property ObsTit_pfh() As JoinCondition
                Get
                    ' The key checked here is the same string passed below as the condition's
                    ' name. Keep the two equal when copying this block for another column. The
                    ' check and the add are separate steps with no lock, so a clause should be
                    ' used from one thread at a time.
                    If Me._clause.JoinConditions.ContainsKey("ObsTit_pfh") Then
                        ' Reaching this line means the key is already present, so nothing is built
                        ' or added. Reading ObsTit_pfh three times leaves one condition under that
                        ' key, not three.
                        Return Me._clause.JoinConditions.Item("ObsTit_pfh")
                    Else
                        ' Every property here builds its condition with the same arguments
                        ' apart from the column name and its Parameters member. That is an
                        ' empty third argument, the Equal operand, False, Nothing and the
                        ' string "PendenciaFinanceiraHCM". Two conditions from this wrapper
                        ' differ only in column at creation.
                        Dim joinCond As JoinCondition = New JoinCondition("ObsTit_pfh", Parameters.ObsTit_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        ' Registration happens before the condition is returned. A caller that
                        ' only reads the property, and never uses the result, still leaves the
                        ' condition on the clause.
                        Me._clause.AddJoinCondition(joinCond)
                        ' joinCond is the same object just handed to AddJoinCondition. Values a
                        ' caller sets on it change the condition already attached to the clause,
                        ' so no second add is needed, and a later read will not make one.
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Each getter tests only its own key. Having read ObsTit_pfh first has no bearing on
            ''' whether this getter creates a condition for StsOpr_pfh.
            ''' </summary>
            Public ReadOnly Property StsOpr_pfh() As JoinCondition
                Get
                    ' A condition already stored under this key is returned as it is, whoever
                    ' added it and with whatever operand. Equal is only the operand used when this
                    ' getter is the one that creates the condition.
                    If Me._clause.JoinConditions.ContainsKey("StsOpr_pfh") Then
                        Return Me._clause.JoinConditions.Item("StsOpr_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("StsOpr_pfh", Parameters.StsOpr_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The AddJoinCondition calls happen in the order of first reads, not in the order
            ''' these properties are declared. Reading TipAgr_pfh before ObsTit_pfh registers
            ''' TipAgr_pfh's condition first.
            ''' </summary>
            Public ReadOnly Property TipAgr_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipAgr_pfh") Then
                        Return Me._clause.JoinConditions.Item("TipAgr_pfh")
                    Else
                        ' Nothing ties this constructor call to the key tested above except the
                        ' repeated literal. If the condition is filed under its name and the two
                        ' strings drift apart, ContainsKey keeps failing, and every read builds
                        ' and adds again.
                        Dim joinCond As JoinCondition = New JoinCondition("TipAgr_pfh", Parameters.TipAgr_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The getter keeps no cache of its own, and every answer comes from the clause's
            ''' JoinConditions. If the CodRed_pfh key is ever taken out of the clause, the next read
            ''' builds a fresh condition with the defaults again.
            ''' </summary>
            Public ReadOnly Property CodRed_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodRed_pfh") Then
                        Return Me._clause.JoinConditions.Item("CodRed_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("CodRed_pfh", Parameters.CodRed_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading CtaFin_pfh only to inspect it has the side effect of adding a condition when
            ''' none exists. That includes a debugger watch or a logging call.
            ''' </summary>
            Public ReadOnly Property CtaFin_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CtaFin_pfh") Then
                        Return Me._clause.JoinConditions.Item("CtaFin_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("CtaFin_pfh", Parameters.CtaFin_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' With no CodNtg_pfh condition yet on the clause, the first read takes the Else branch
            ''' and adds exactly one condition. A second read takes the If branch and adds nothing.
            ''' </summary>
            Public ReadOnly Property CodNtg_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodNtg_pfh") Then
                        Return Me._clause.JoinConditions.Item("CodNtg_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("CodNtg_pfh", Parameters.CodNtg_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The Else branch can't return Nothing, since it returns the object built just above.
            ''' The If branch hands back whatever the collection holds under the key.
            ''' </summary>
            Public ReadOnly Property CodCcu_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodCcu_pfh") Then
                        Return Me._clause.JoinConditions.Item("CodCcu_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("CodCcu_pfh", Parameters.CodCcu_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Two reads of CodRat_pfh within one expression create at most one condition between
            ''' them, because the second read already finds the key.
            ''' </summary>
            Public ReadOnly Property CodRat_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodRat_pfh") Then
                        Return Me._clause.JoinConditions.Item("CodRat_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("CodRat_pfh", Parameters.CodRat_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The Else branch is the only path in this getter that changes the clause. The If
            ''' branch only reads from it.
            ''' </summary>
            Public ReadOnly Property OriGps_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("OriGps_pfh") Then
                        Return Me._clause.JoinConditions.Item("OriGps_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("OriGps_pfh", Parameters.OriGps_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' No argument lets a caller choose the operand or the other constructor values per
            ''' read. Whenever this getter creates the CodOem_pfh condition, it gets Equal and the
            ''' same fixed values as every other column.
            ''' </summary>
            Public ReadOnly Property CodOem_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodOem_pfh") Then
                        Return Me._clause.JoinConditions.Item("CodOem_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("CodOem_pfh", Parameters.CodOem_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' DatEnt_pfh is built exactly like the text columns. Apart from its Parameters member,
            ''' this getter passes nothing that depends on the column's data.
            ''' </summary>
            Public ReadOnly Property DatEnt_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DatEnt_pfh") Then
                        Return Me._clause.JoinConditions.Item("DatEnt_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("DatEnt_pfh", Parameters.DatEnt_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Having DatEnt_pfh on the clause does not satisfy this getter, because DatEmi_pfh is
            ''' a different key string. Each of the two gets its own condition.
            ''' </summary>
            Public ReadOnly Property DatEmi_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DatEmi_pfh") Then
                        Return Me._clause.JoinConditions.Item("DatEmi_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("DatEmi_pfh", Parameters.DatEmi_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Conditions added here are kept by the clause in _clause, not by this wrapper object.
            ''' They remain on the clause after the wrapper is no longer referenced.
            ''' </summary>
            Public ReadOnly Property ModPag_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ModPag_pfh") Then
                        Return Me._clause.JoinConditions.Item("ModPag_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("ModPag_pfh", Parameters.ModPag_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' FilSap_pfh uses the same get-or-create steps. A caller that needs a condition for
            ''' this column without adding one can't get it through this property, because the read
            ''' itself adds it.
            ''' </summary>
            Public ReadOnly Property FilSap_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("FilSap_pfh") Then
                        Return Me._clause.JoinConditions.Item("FilSap_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("FilSap_pfh", Parameters.FilSap_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The value of Parameters.GruCon_pfh goes straight into the new condition. This getter
            ''' performs no check on it.
            ''' </summary>
            Public ReadOnly Property GruCon_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("GruCon_pfh") Then
                        Return Me._clause.JoinConditions.Item("GruCon_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("GruCon_pfh", Parameters.GruCon_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Both branches end in a Return. The result is Nothing only if the collection itself
            ''' holds Nothing under the CodRec_pfh key.
            ''' </summary>
            Public ReadOnly Property CodRec_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodRec_pfh") Then
                        Return Me._clause.JoinConditions.Item("CodRec_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("CodRec_pfh", Parameters.CodRec_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' On a clause with no conditions yet, reading TitTer_pfh and then CodUsu_pfh leaves
            ''' two conditions, one per key, both created with Equal.
            ''' </summary>
            Public ReadOnly Property TitTer_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TitTer_pfh") Then
                        Return Me._clause.JoinConditions.Item("TitTer_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("TitTer_pfh", Parameters.TitTer_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CodUsu_pfh behaves like the other getters: the first read registers, and later reads
            ''' return the stored entry.
            ''' </summary>
            Public ReadOnly Property CodUsu_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodUsu_pfh") Then
                        Return Me._clause.JoinConditions.Item("CodUsu_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("CodUsu_pfh", Parameters.CodUsu_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Each getter adds only its own condition. Reading CodBan_pfh and CodAge_pfh adds two
            ''' conditions, and reading either one again adds none.
            ''' </summary>
            Public ReadOnly Property CodBan_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodBan_pfh") Then
                        Return Me._clause.JoinConditions.Item("CodBan_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("CodBan_pfh", Parameters.CodBan_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CodAge_pfh follows the same pattern as CodBan_pfh above, under its own key.
            ''' </summary>
            Public ReadOnly Property CodAge_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodAge_pfh") Then
                        Return Me._clause.JoinConditions.Item("CodAge_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("CodAge_pfh", Parameters.CodAge_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            Public ReadOnly Property NumTit_pfh() As JoinCondition
                Get
                    ' The ContainsKey test and the Item lookup read the collection under the same
                    ' literal. The string must be spelled identically in both, or the If branch
                    ' would ask for a key it did not test.
                    If Me._clause.JoinConditions.ContainsKey("NumTit_pfh") Then
                        Return Me._clause.JoinConditions.Item("NumTit_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("NumTit_pfh", Parameters.NumTit_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' IdProc_pfh uses the same defaults as every other column. Only the name and the
            ''' Parameters member differ.
            ''' </summary>
            Public ReadOnly Property IdProc_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("IdProc_pfh") Then
                        Return Me._clause.JoinConditions.Item("IdProc_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("IdProc_pfh", Parameters.IdProc_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A read of TipOpe_pfh on a clause that already has conditions for other columns still
            ''' creates one here when its own key is absent.
            ''' </summary>
            Public ReadOnly Property TipOpe_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipOpe_pfh") Then
                        Return Me._clause.JoinConditions.Item("TipOpe_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("TipOpe_pfh", Parameters.TipOpe_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_pfh and DtCad_pfh are separate keys. Reading one leaves the other untouched
            ''' on the clause.
            ''' </summary>
            Public ReadOnly Property UsrCad_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_pfh") Then
                        Return Me._clause.JoinConditions.Item("UsrCad_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("UsrCad_pfh", Parameters.UsrCad_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key is spelled DtCad_pfh, not in the Dat pattern of DatEnt_pfh and DatEmi_pfh.
            ''' Use this exact spelling when looking the condition up in JoinConditions directly.
            ''' </summary>
            Public ReadOnly Property DtCad_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DtCad_pfh") Then
                        Return Me._clause.JoinConditions.Item("DtCad_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("DtCad_pfh", Parameters.DtCad_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The keys Status_pfh and StatusTituloHCM_pfh are different strings, even though one
            ''' begins with the other. Each column gets its own condition.
            ''' </summary>
            Public ReadOnly Property Status_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Status_pfh") Then
                        Return Me._clause.JoinConditions.Item("Status_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("Status_pfh", Parameters.Status_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' LogErros_pfh follows the same get-or-create path. The first read changes the clause,
            ''' and later reads only look it up.
            ''' </summary>
            Public ReadOnly Property LogErros_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("LogErros_pfh") Then
                        Return Me._clause.JoinConditions.Item("LogErros_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("LogErros_pfh", Parameters.LogErros_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Anexos_pfh is created with Equal like every other column here. Its condition is
            ''' registered on first read whether or not the caller goes on to use it.
            ''' </summary>
            Public ReadOnly Property Anexos_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Anexos_pfh") Then
                        Return Me._clause.JoinConditions.Item("Anexos_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("Anexos_pfh", Parameters.Anexos_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Empresa_pfh uses a full word as its key rather than the short codes above. The
            ''' lookup is still by the exact string passed to the constructor below.
            ''' </summary>
            Public ReadOnly Property Empresa_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Empresa_pfh") Then
                        Return Me._clause.JoinConditions.Item("Empresa_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("Empresa_pfh", Parameters.Empresa_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' FilialHCM_pfh is independent of Empresa_pfh. Reading both registers two conditions
            ''' on the clause.
            ''' </summary>
            Public ReadOnly Property FilialHCM_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("FilialHCM_pfh") Then
                        Return Me._clause.JoinConditions.Item("FilialHCM_pfh")
                    Else
                        Dim joinCond As JoinCondition = New JoinCondition("FilialHCM_pfh", Parameters.FilialHCM_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This is the last column in the list. A new column needs its own property with
            ''' the same key, name and Parameters member; otherwise no condition for it can be
            ''' obtained through this wrapper.
            ''' </summary>
            Public ReadOnly Property StatusTituloHCM_pfh() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("StatusTituloHCM_pfh") Then
                        Return Me._clause.JoinConditions.Item("StatusTituloHCM_pfh")
                    Else
                        ' As in every getter here, the new condition is added to the clause before
                        ' it is returned to the caller.
                        Dim joinCond As JoinCondition = New JoinCondition("StatusTituloHCM_pfh", Parameters.StatusTituloHCM_pfh, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        Me._clause.AddJoinCondition(joinCond)
                        Return joinCond
                    End If
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Aliased Tear-Off Renderer"

    ''' <summary>
    ''' A list of joins whose indexer hands back each join wrapped in a JoinClause, so the
    ''' per-column properties are reachable by alias. ComVisible(False) keeps the type hidden
    ''' from COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' The constructor adds nothing beyond the base class's parameterless constructor. Joins
        ''' must be placed in the list through the base members before the alias indexer can find
        ''' them.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Shadows replaces the base indexer only for references typed as JoinsProxy. Through a
        ''' ListJoinsParameter reference, the base indexer runs and the item comes back
        ''' unwrapped.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias gives Nothing rather than an exception. Callers must test
                ' the result before reading a column property from it.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every call. Two lookups of the same alias
                    ' never return the same JoinClause object, so keep one reference if object
                    ' identity matters.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' For example, Item("x") with no join under the alias "x" ends here. A direct
                    ' member access on that result throws NullReferenceException.
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
