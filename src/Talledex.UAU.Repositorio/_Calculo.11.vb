' Gives the _Calculo entity a per-column way to build join conditions that all carry the table
' name "Calculo", plus a proxy that finds join clauses by alias. Each read-only property in
' TearOffJoinParameter checks the JoinConditions of the enclosing _clause for its own column name.
' On a miss it builds a JoinCondition from the matching Parameters member with the Equal operand,
' registers it through AddJoinCondition and returns it. Later reads therefore return the stored
' entry. JoinsProxy extends ListJoinsParameter: its default indexer wraps a stored join entry in a
' new JoinClause, or yields Nothing when the alias is absent.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _Calculo
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

#Region "JoinClause TearOff's"

            ''' <summary>
            ''' Nothing is added to _clause until a property here is read, so a join whose code
            ''' never touches NumCotaSalFam_Cal carries no condition on that column.
            ''' </summary>
            Public ReadOnly Property NumCotaSalFam_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' On the first read of a clause the key is absent and control goes to the Else
                    ' branch; every later read on the same clause takes this branch and builds
                    ' nothing.
                    If _clause.JoinConditions.ContainsKey("NumCotaSalFam_Cal") Then
                        Return _clause.JoinConditions("NumCotaSalFam_Cal")
                    Else
                        ' The name passed first is the same literal tested by ContainsKey; keep
                        ' the two identical when renaming, so the lookup and the registered
                        ' condition use the same key.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumCotaSalFam_Cal", Parameters.NumCotaSalFam_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        ' Adding before returning is what lets the next read hit the ContainsKey
                        ' branch instead of building a second condition for the same column.
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace on an empty JoinConditions: ContainsKey gives False, one condition is built
            ''' from Parameters.NumFalta_Cal, added and returned; a second read finds the key and
            ''' returns the stored entry without building anything.
            ''' </summary>
            Public ReadOnly Property NumFalta_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumFalta_Cal") Then
                        Return _clause.JoinConditions("NumFalta_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumFalta_Cal", Parameters.NumFalta_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcAliqIrrf_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcAliqIrrf_Cal") Then
                        ' This indexer runs only after ContainsKey returned True, so it never
                        ' looks up a name the clause does not hold.
                        Return _clause.JoinConditions("PorcAliqIrrf_Cal")
                    Else
                        ' Parameters.PorcAliqIrrf_Cal is read only on this first-access path; once
                        ' the condition is stored, later reads return it without consulting
                        ' Parameters again.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PorcAliqIrrf_Cal", Parameters.PorcAliqIrrf_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ValDepIrrf_Cal reads and adds only its own key, so reading it never creates or
            ''' alters the entry of any other column in this clause.
            ''' </summary>
            Public ReadOnly Property ValDepIrrf_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValDepIrrf_Cal") Then
                        Return _clause.JoinConditions("ValDepIrrf_Cal")
                    Else
                        ' Every condition built in this region starts with Operand.Equal, and
                        ' nothing in these getters changes the operand afterwards.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValDepIrrf_Cal", Parameters.ValDepIrrf_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' AddJoinCondition calls happen in the order properties are first read, so reading
            ''' ValDespMedIrrf_Cal before ValDepIrrf_Cal registers its condition first.
            ''' </summary>
            Public ReadOnly Property ValDespMedIrrf_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValDespMedIrrf_Cal") Then
                        Return _clause.JoinConditions("ValDespMedIrrf_Cal")
                    Else
                        ' The trailing "Calculo" literal is the same in every getter of this
                        ' class, so every condition carries one table name whichever column
                        ' property was read.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValDespMedIrrf_Cal", Parameters.ValDespMedIrrf_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading QtdeHExtra_Cal twice on one clause leaves a single QtdeHExtra_Cal entry in
            ''' JoinConditions; the second read is only a lookup.
            ''' </summary>
            Public ReadOnly Property QtdeHExtra_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("QtdeHExtra_Cal") Then
                        Return _clause.JoinConditions("QtdeHExtra_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("QtdeHExtra_Cal", Parameters.QtdeHExtra_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        ' On the first-access path the caller gets the local instance just passed
                        ' to AddJoinCondition; on later reads it gets whatever JoinConditions
                        ' holds under the key.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' These getters never remove or replace entries; once ValRemuneracao_Cal is present,
            ''' every further read of this property returns that entry.
            ''' </summary>
            Public ReadOnly Property ValRemuneracao_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValRemuneracao_Cal") Then
                        Return _clause.JoinConditions("ValRemuneracao_Cal")
                    Else
                        ' If other code put an entry named ValRemuneracao_Cal into JoinConditions
                        ' before this first read, ContainsKey finds it and that entry is returned
                        ' instead of one built from Parameters.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValRemuneracao_Cal", Parameters.ValRemuneracao_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrCad_Cal") Then
                        Return _clause.JoinConditions("UsrCad_Cal")
                    Else
                        ' The empty string, False and Nothing arguments are identical across all
                        ' getters here, so only the column name and its Parameters member tell one
                        ' condition from another.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UsrCad_Cal", Parameters.UsrCad_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Example: reading DataCad_Cal and then Empresa_Cal on a fresh clause makes two
            ''' AddJoinCondition calls and leaves two keys; reading DataCad_Cal again adds none.
            ''' </summary>
            Public ReadOnly Property DataCad_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataCad_Cal") Then
                        Return _clause.JoinConditions("DataCad_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataCad_Cal", Parameters.DataCad_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Empresa_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' This check runs on every read, so a repeat read of Empresa_Cal costs one
                    ' ContainsKey call plus one indexer read.
                    If _clause.JoinConditions.ContainsKey("Empresa_Cal") Then
                        Return _clause.JoinConditions("Empresa_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Empresa_Cal", Parameters.Empresa_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Obra_Cal and ObraProc_Cal use separate keys, so each gets its own condition; reading
            ''' one does not satisfy ContainsKey for the other.
            ''' </summary>
            Public ReadOnly Property Obra_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Obra_Cal") Then
                        Return _clause.JoinConditions("Obra_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Obra_Cal", Parameters.Obra_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValBruto_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValBruto_Cal") Then
                        Return _clause.JoinConditions("ValBruto_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValBruto_Cal", Parameters.ValBruto_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The literal tested here and the one indexed below must match; otherwise the indexer
            ''' would look up a key that ContainsKey never confirmed.
            ''' </summary>
            Public ReadOnly Property CEIObra_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CEIObra_Cal") Then
                        Return _clause.JoinConditions("CEIObra_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CEIObra_Cal", Parameters.CEIObra_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Callers may read this property only to register the condition and ignore the result;
            ''' the addition to _clause happens either way.
            ''' </summary>
            Public ReadOnly Property QtdeRemuneracao_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("QtdeRemuneracao_Cal") Then
                        Return _clause.JoinConditions("QtdeRemuneracao_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("QtdeRemuneracao_Cal", Parameters.QtdeRemuneracao_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' No value is checked here: whatever Parameters.PorcAliqInss_Cal holds at first read
            ''' is passed to the constructor as it is.
            ''' </summary>
            Public ReadOnly Property PorcAliqInss_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcAliqInss_Cal") Then
                        Return _clause.JoinConditions("PorcAliqInss_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PorcAliqInss_Cal", Parameters.PorcAliqInss_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' NumProc_Cal, EmpresaProc_Cal and ObraProc_Cal are independent keys; conditions on
            ''' all three require reading all three properties.
            ''' </summary>
            Public ReadOnly Property NumProc_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumProc_Cal") Then
                        Return _clause.JoinConditions("NumProc_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumProc_Cal", Parameters.NumProc_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property LancManual_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("LancManual_Cal") Then
                        Return _clause.JoinConditions("LancManual_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("LancManual_Cal", Parameters.LancManual_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("EmpresaProc_Cal") Then
                        Return _clause.JoinConditions("EmpresaProc_Cal")
                    Else
                        ' The constructor is not given _clause; the link to the clause is made
                        ' only by the AddJoinCondition call that follows.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("EmpresaProc_Cal", Parameters.EmpresaProc_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Repeated reads of ObraProc_Cal from different places in calling code all get the
            ''' object held under this key, so they refer to one condition.
            ''' </summary>
            Public ReadOnly Property ObraProc_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ObraProc_Cal") Then
                        Return _clause.JoinConditions("ObraProc_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ObraProc_Cal", Parameters.ObraProc_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' DataPgto_Cal and DataPrevistaPgto_Cal are distinct keys; a condition on one is never
            ''' returned for the other.
            ''' </summary>
            Public ReadOnly Property DataPgto_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataPgto_Cal") Then
                        Return _clause.JoinConditions("DataPgto_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataPgto_Cal", Parameters.DataPgto_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Example with reads in the order ValRemuneracao_Cal, ValProvRemuneracao_Cal,
            ''' ValRemuneracao_Cal: two conditions are built and two AddJoinCondition calls made;
            ''' the third read returns the first condition.
            ''' </summary>
            Public ReadOnly Property ValProvRemuneracao_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValProvRemuneracao_Cal") Then
                        Return _clause.JoinConditions("ValProvRemuneracao_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValProvRemuneracao_Cal", Parameters.ValProvRemuneracao_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValDescRemuneracao_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The branch taken depends only on whether the key is already in
                    ' JoinConditions, never on any parameter value.
                    If _clause.JoinConditions.ContainsKey("ValDescRemuneracao_Cal") Then
                        Return _clause.JoinConditions("ValDescRemuneracao_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValDescRemuneracao_Cal", Parameters.ValDescRemuneracao_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValFgtsD_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' An entry already present is returned even if Parameters.ValFgtsD_Cal has
                    ' changed since it was built, because this branch does not read Parameters.
                    If _clause.JoinConditions.ContainsKey("ValFgtsD_Cal") Then
                        Return _clause.JoinConditions("ValFgtsD_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValFgtsD_Cal", Parameters.ValFgtsD_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The Else branch of CAP_Cal runs at most once per key while its entry stays in
            ''' JoinConditions; all other reads return the stored entry.
            ''' </summary>
            Public ReadOnly Property CAP_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CAP_Cal") Then
                        Return _clause.JoinConditions("CAP_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CAP_Cal", Parameters.CAP_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataPrevistaPgto_Cal") Then
                        Return _clause.JoinConditions("DataPrevistaPgto_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataPrevistaPgto_Cal", Parameters.DataPrevistaPgto_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValSalBase_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValSalBase_Cal") Then
                        Return _clause.JoinConditions("ValSalBase_Cal")
                    Else
                        ' Same constructor shape as every other getter; only the first argument
                        ' and the Parameters member change, so adding a column means copying this
                        ' block with both replaced.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValSalBase_Cal", Parameters.ValSalBase_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading CodCargo_Cal and CodDep_Cal on the same clause registers two Equal-operand
            ''' conditions, one per column.
            ''' </summary>
            Public ReadOnly Property CodCargo_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodCargo_Cal") Then
                        Return _clause.JoinConditions("CodCargo_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodCargo_Cal", Parameters.CodCargo_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CodDep_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodDep_Cal") Then
                        Return _clause.JoinConditions("CodDep_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodDep_Cal", Parameters.CodDep_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The getter ignores what Parameters.Reintegrado_Cal holds when choosing the operand;
            ''' Equal is used whatever the column's type.
            ''' </summary>
            Public ReadOnly Property Reintegrado_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Reintegrado_Cal") Then
                        Return _clause.JoinConditions("Reintegrado_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Reintegrado_Cal", Parameters.Reintegrado_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' BaseBrutaIRRF_Cal is a prefix of BaseBrutaIRRFDifFerias_Cal, but ContainsKey tests
            ''' whole keys, so neither name finds the other's entry.
            ''' </summary>
            Public ReadOnly Property BaseBrutaIRRF_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("BaseBrutaIRRF_Cal") Then
                        Return _clause.JoinConditions("BaseBrutaIRRF_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("BaseBrutaIRRF_Cal", Parameters.BaseBrutaIRRF_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' VlrDedIRRFPensao_Cal and VlrDedIRRFPensaoDifFerias_Cal likewise keep separate
            ''' entries despite the shared prefix.
            ''' </summary>
            Public ReadOnly Property VlrDedIRRFPensao_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlrDedIRRFPensao_Cal") Then
                        Return _clause.JoinConditions("VlrDedIRRFPensao_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlrDedIRRFPensao_Cal", Parameters.VlrDedIRRFPensao_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property IndicaCalculoIRRF_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("IndicaCalculoIRRF_Cal") Then
                        Return _clause.JoinConditions("IndicaCalculoIRRF_Cal")
                    Else
                        ' The object built here is the one handed to AddJoinCondition and the one
                        ' returned, so the first caller and the clause start from the same
                        ' instance.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("IndicaCalculoIRRF_Cal", Parameters.IndicaCalculoIRRF_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property BaseBrutaIRRFDifFerias_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("BaseBrutaIRRFDifFerias_Cal") Then
                        Return _clause.JoinConditions("BaseBrutaIRRFDifFerias_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("BaseBrutaIRRFDifFerias_Cal", Parameters.BaseBrutaIRRFDifFerias_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A new column property follows the same three steps as this one: test the key, build
            ''' from its Parameters member, then register and return.
            ''' </summary>
            Public ReadOnly Property VlrDedIRRFPensaoDifFerias_Cal() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlrDedIRRFPensaoDifFerias_Cal") Then
                        Return _clause.JoinConditions("VlrDedIRRFPensaoDifFerias_Cal")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlrDedIRRFPensaoDifFerias_Cal", Parameters.VlrDedIRRFPensaoDifFerias_Cal, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

#End Region

        End Class

    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this proxy out of COM type exposure even when the assembly is
    ''' COM-visible.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' As the Default property it lets callers write joins("alias") to get a JoinClause for
        ''' that alias, or Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first so the base Item getter is called only for an alias
                ' known to be present.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wraps the base Item result on every call, so two lookups of
                    ' the same alias give two distinct wrapper objects.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias yields Nothing rather than an exception; callers chaining a
                    ' member onto the result must test for Nothing or get a
                    ' NullReferenceException.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

#Region "Aggregate Clause"

#End Region

End Class
