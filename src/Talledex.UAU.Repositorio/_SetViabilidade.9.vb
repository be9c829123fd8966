' Builds join conditions on the SetViabilidade table for the dynamic-query layer inherited from
' SqlClientEntity. JoinsProxy looks up a join by alias in its base list and wraps the entry in a
' new JoinClause. The nested TearOffJoinParameter has one read-only property per column. Each
' property checks its clause's JoinConditions for the column's key. If the key is missing, it
' builds a JoinCondition from the column name, the matching _SetViabilidade.Parameters entry, the
' Equal operand and the table name "SetViabilidade", then registers it with AddJoinCondition. The
' shown properties read and change only that shared _clause.
Partial Public MustInherit Class _SetViabilidade
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Joins"

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Every property of TearOffJoinParameter follows the same get-or-create pattern
            ''' against _clause, so what one read adds stays visible to the others. Reading a
            ''' property changes the clause: the first read of a column registers a condition even
            ''' if the caller never sets anything on it. This getter serves the Num_Set column.
            ''' </summary>
            Public ReadOnly Property Num_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The key string must match the first argument passed to the JoinCondition
                    ' constructor below. Only then can a later read find the entry that this read
                    ' registers.
                    If _clause.JoinConditions.ContainsKey("Num_Set") Then
                        ' The stored instance is returned as it is, so settings made on it through
                        ' an earlier read are still present.
                        Return _clause.JoinConditions("Num_Set")
                    Else
                        ' A new condition uses Operand.Equal and names "SetViabilidade" as the
                        ' table. The other arguments are the same for every column in this class;
                        ' only the name and the Parameters entry change.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Num_Set", _SetViabilidade.Parameters.Num_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        ' The condition is added to the clause before it is returned, so the
                        ' instance the caller receives is the same one the clause holds.
                        Me._clause.AddJoinCondition(where)
                        ' Returns the same object that was just registered. A second read takes
                        ' the ContainsKey branch, provided AddJoinCondition files the condition
                        ' under "Num_Set".
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gets or creates the NumContEmpree_Set condition on _clause. A first read adds it
            ''' with the Equal operand and _SetViabilidade.Parameters.NumContEmpree_Set.
            ''' </summary>
            Public ReadOnly Property NumContEmpree_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumContEmpree_Set") Then
                        Return _clause.JoinConditions("NumContEmpree_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumContEmpree_Set", _SetViabilidade.Parameters.NumContEmpree_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gets or creates the condition for CodEmpree_Set. The lookup key and the
            ''' constructor's column name are the same literal, so they must be edited together.
            ''' </summary>
            Public ReadOnly Property CodEmpree_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodEmpree_Set") Then
                        Return _clause.JoinConditions("CodEmpree_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodEmpree_Set", _SetViabilidade.Parameters.CodEmpree_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Emp_Set condition. The first read inserts an entry into _clause.JoinConditions;
            ''' later reads return that entry rather than a new object.
            ''' </summary>
            Public ReadOnly Property Emp_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Emp_Set") Then
                        Return _clause.JoinConditions("Emp_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Emp_Set", _SetViabilidade.Parameters.Emp_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the Status_Set join condition and creates it, with Parameters.Status_Set and
            ''' table "SetViabilidade", if the clause has none yet.
            ''' </summary>
            Public ReadOnly Property Status_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Status_Set") Then
                        Return _clause.JoinConditions("Status_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Status_Set", _SetViabilidade.Parameters.Status_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' DataCad_Set follows the shared pattern. The parameter object comes from
            ''' _SetViabilidade.Parameters, so all clauses draw on the same static definitions.
            ''' </summary>
            Public ReadOnly Property DataCad_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataCad_Set") Then
                        Return _clause.JoinConditions("DataCad_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataCad_Set", _SetViabilidade.Parameters.DataCad_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for UsrCad_Set. A read that finds no entry registers one as a side
            ''' effect, so even a read that only checks the value adds the column to the join.
            ''' </summary>
            Public ReadOnly Property UsrCad_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrCad_Set") Then
                        Return _clause.JoinConditions("UsrCad_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UsrCad_Set", _SetViabilidade.Parameters.UsrCad_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' DataAprov_Set condition. It is created with the Equal operand, and the lookup uses
            ''' the key "DataAprov_Set".
            ''' </summary>
            Public ReadOnly Property DataAprov_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataAprov_Set") Then
                        Return _clause.JoinConditions("DataAprov_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataAprov_Set", _SetViabilidade.Parameters.DataAprov_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gets the UsrAprov_Set join condition from _clause, or builds it from
            ''' Parameters.UsrAprov_Set and registers it before returning.
            ''' </summary>
            Public ReadOnly Property UsrAprov_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrAprov_Set") Then
                        Return _clause.JoinConditions("UsrAprov_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UsrAprov_Set", _SetViabilidade.Parameters.UsrAprov_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' DtInicio_Set follows the same flow: check the key, return the existing entry, or
            ''' else construct, add and return.
            ''' </summary>
            Public ReadOnly Property DtInicio_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DtInicio_Set") Then
                        Return _clause.JoinConditions("DtInicio_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DtInicio_Set", _SetViabilidade.Parameters.DtInicio_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Condition for DtFim_Set. As with the other columns, the first read adds it to the
            ''' shared clause under this key.
            ''' </summary>
            Public ReadOnly Property DtFim_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DtFim_Set") Then
                        Return _clause.JoinConditions("DtFim_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DtFim_Set", _SetViabilidade.Parameters.DtFim_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns or creates the Anexos_Set condition. Its key, column name and Parameters
            ''' member all use the spelling "Anexos_Set".
            ''' </summary>
            Public ReadOnly Property Anexos_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Anexos_Set") Then
                        Return _clause.JoinConditions("Anexos_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Anexos_Set", _SetViabilidade.Parameters.Anexos_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key and column name here are spelled "PorcPerm_set" with a lowercase "s", like
            ''' the property and its Parameters member. Keep all three identical, because the key
            ''' check compares against this exact literal.
            ''' </summary>
            Public ReadOnly Property PorcPerm_set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcPerm_set") Then
                        Return _clause.JoinConditions("PorcPerm_set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PorcPerm_set", _SetViabilidade.Parameters.PorcPerm_set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' VGV_Set condition. The existing entry is reused when present; otherwise one is built
            ''' with the Equal operand for table "SetViabilidade".
            ''' </summary>
            Public ReadOnly Property VGV_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VGV_Set") Then
                        Return _clause.JoinConditions("VGV_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VGV_Set", _SetViabilidade.Parameters.VGV_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gets or creates the VGVLiq_Set condition. This key is separate from "VGV_Set", so
            ''' the two columns keep separate entries in the clause.
            ''' </summary>
            Public ReadOnly Property VGVLiq_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VGVLiq_Set") Then
                        Return _clause.JoinConditions("VGVLiq_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VGVLiq_Set", _SetViabilidade.Parameters.VGVLiq_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Tir_Set join condition, built from _SetViabilidade.Parameters.Tir_Set on the first
            ''' read and then served from _clause.
            ''' </summary>
            Public ReadOnly Property Tir_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Tir_Set") Then
                        Return _clause.JoinConditions("Tir_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Tir_Set", _SetViabilidade.Parameters.Tir_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' MTir_Set has its own key, separate from "Tir_Set" above, so reading one never
            ''' returns or creates the other.
            ''' </summary>
            Public ReadOnly Property MTir_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MTir_Set") Then
                        Return _clause.JoinConditions("MTir_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("MTir_Set", _SetViabilidade.Parameters.MTir_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for TxAtratividade_Set. The new condition is registered with
            ''' AddJoinCondition before the property returns it.
            ''' </summary>
            Public ReadOnly Property TxAtratividade_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TxAtratividade_Set") Then
                        Return _clause.JoinConditions("TxAtratividade_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TxAtratividade_Set", _SetViabilidade.Parameters.TxAtratividade_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' TxReinvestimento_Set condition. It is added to _clause on the first read and looked
            ''' up by the same literal on later reads.
            ''' </summary>
            Public ReadOnly Property TxReinvestimento_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TxReinvestimento_Set") Then
                        Return _clause.JoinConditions("TxReinvestimento_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TxReinvestimento_Set", _SetViabilidade.Parameters.TxReinvestimento_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the MargemLiq_Set condition. "MargemLiq_Set", "MargemLiqCustoTotal_Set",
            ''' "MargemLiqVGVLiq_Set" and "ValMargemLiq_Set" are four separate keys.
            ''' </summary>
            Public ReadOnly Property MargemLiq_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MargemLiq_Set") Then
                        Return _clause.JoinConditions("MargemLiq_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("MargemLiq_Set", _SetViabilidade.Parameters.MargemLiq_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ExpMax_Set condition, created with the Equal operand and the parameter
            ''' _SetViabilidade.Parameters.ExpMax_Set.
            ''' </summary>
            Public ReadOnly Property ExpMax_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ExpMax_Set") Then
                        Return _clause.JoinConditions("ExpMax_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ExpMax_Set", _SetViabilidade.Parameters.ExpMax_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gets the VPL_Set condition from the clause, or builds and registers it if the key is
            ''' missing.
            ''' </summary>
            Public ReadOnly Property VPL_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VPL_Set") Then
                        Return _clause.JoinConditions("VPL_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VPL_Set", _SetViabilidade.Parameters.VPL_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' PayBack_Set. The key is separate from "PayBackMes_Set" below, so each column gets
            ''' its own condition object.
            ''' </summary>
            Public ReadOnly Property PayBack_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PayBack_Set") Then
                        Return _clause.JoinConditions("PayBack_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PayBack_Set", _SetViabilidade.Parameters.PayBack_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for PayBackMes_Set, following the same key-check, construct and
            ''' register sequence.
            ''' </summary>
            Public ReadOnly Property PayBackMes_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PayBackMes_Set") Then
                        Return _clause.JoinConditions("PayBackMes_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PayBackMes_Set", _SetViabilidade.Parameters.PayBackMes_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ValMargemLiq_Set condition. The first read adds it to _clause.JoinConditions; later
            ''' reads return that stored entry.
            ''' </summary>
            Public ReadOnly Property ValMargemLiq_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValMargemLiq_Set") Then
                        Return _clause.JoinConditions("ValMargemLiq_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValMargemLiq_Set", _SetViabilidade.Parameters.ValMargemLiq_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns or creates the TirAno_Set condition, with table name "SetViabilidade" and
            ''' the Equal operand.
            ''' </summary>
            Public ReadOnly Property TirAno_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TirAno_Set") Then
                        Return _clause.JoinConditions("TirAno_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TirAno_Set", _SetViabilidade.Parameters.TirAno_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' MTirAno_Set condition. Its lookup key and constructor column name are the same
            ''' literal, "MTirAno_Set".
            ''' </summary>
            Public ReadOnly Property MTirAno_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MTirAno_Set") Then
                        Return _clause.JoinConditions("MTirAno_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("MTirAno_Set", _SetViabilidade.Parameters.MTirAno_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gets or creates the MargemLiqCustoTotal_Set condition from
            ''' Parameters.MargemLiqCustoTotal_Set.
            ''' </summary>
            Public ReadOnly Property MargemLiqCustoTotal_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MargemLiqCustoTotal_Set") Then
                        Return _clause.JoinConditions("MargemLiqCustoTotal_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("MargemLiqCustoTotal_Set", _SetViabilidade.Parameters.MargemLiqCustoTotal_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' MargemLiqVGVLiq_Set condition. It is registered on the clause before it is returned,
            ''' so the caller and the clause share the same instance.
            ''' </summary>
            Public ReadOnly Property MargemLiqVGVLiq_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MargemLiqVGVLiq_Set") Then
                        Return _clause.JoinConditions("MargemLiqVGVLiq_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("MargemLiqVGVLiq_Set", _SetViabilidade.Parameters.MargemLiqVGVLiq_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for TxFinanciamento_Set, keyed by "TxFinanciamento_Set" in
            ''' _clause.JoinConditions.
            ''' </summary>
            Public ReadOnly Property TxFinanciamento_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TxFinanciamento_Set") Then
                        Return _clause.JoinConditions("TxFinanciamento_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TxFinanciamento_Set", _SetViabilidade.Parameters.TxFinanciamento_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' TxInadimplencia_Set condition. When the entry is missing, it is built from the
            ''' matching Parameters member and added to the clause.
            ''' </summary>
            Public ReadOnly Property TxInadimplencia_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TxInadimplencia_Set") Then
                        Return _clause.JoinConditions("TxInadimplencia_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TxInadimplencia_Set", _SetViabilidade.Parameters.TxInadimplencia_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the NumMesRecup_Set condition and creates and registers it on the first
            ''' read.
            ''' </summary>
            Public ReadOnly Property NumMesRecup_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumMesRecup_Set") Then
                        Return _clause.JoinConditions("NumMesRecup_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumMesRecup_Set", _SetViabilidade.Parameters.NumMesRecup_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CategRecInad_Set condition. It has a separate key from CategDespInad_Set and
            ''' ModVendaInad_Set, which come next.
            ''' </summary>
            Public ReadOnly Property CategRecInad_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CategRecInad_Set") Then
                        Return _clause.JoinConditions("CategRecInad_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CategRecInad_Set", _SetViabilidade.Parameters.CategRecInad_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gets or creates the CategDespInad_Set condition with the Equal operand and table
            ''' "SetViabilidade".
            ''' </summary>
            Public ReadOnly Property CategDespInad_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CategDespInad_Set") Then
                        Return _clause.JoinConditions("CategDespInad_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CategDespInad_Set", _SetViabilidade.Parameters.CategDespInad_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ModVendaInad_Set follows the shared get-or-create pattern on _clause.
            ''' </summary>
            Public ReadOnly Property ModVendaInad_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ModVendaInad_Set") Then
                        Return _clause.JoinConditions("ModVendaInad_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ModVendaInad_Set", _SetViabilidade.Parameters.ModVendaInad_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CategPermuta_Set condition. It is built from
            ''' _SetViabilidade.Parameters.CategPermuta_Set if the clause does not yet hold it.
            ''' </summary>
            Public ReadOnly Property CategPermuta_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CategPermuta_Set") Then
                        Return _clause.JoinConditions("CategPermuta_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CategPermuta_Set", _SetViabilidade.Parameters.CategPermuta_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gets or creates BasCalcPermuta_Set. This key differs from "BCalcPermInicioPagto_Set"
            ''' further down, so the two never share an entry.
            ''' </summary>
            Public ReadOnly Property BasCalcPermuta_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("BasCalcPermuta_Set") Then
                        Return _clause.JoinConditions("BasCalcPermuta_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("BasCalcPermuta_Set", _SetViabilidade.Parameters.BasCalcPermuta_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' LimitePermuta_Set condition. It is added to _clause on the first read and returned
            ''' from there on later reads.
            ''' </summary>
            Public ReadOnly Property LimitePermuta_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("LimitePermuta_Set") Then
                        Return _clause.JoinConditions("LimitePermuta_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("LimitePermuta_Set", _SetViabilidade.Parameters.LimitePermuta_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' MesInicioPermuta_Set. Returns the existing entry or registers a new Equal condition
            ''' under this key.
            ''' </summary>
            Public ReadOnly Property MesInicioPermuta_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MesInicioPermuta_Set") Then
                        Return _clause.JoinConditions("MesInicioPermuta_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("MesInicioPermuta_Set", _SetViabilidade.Parameters.MesInicioPermuta_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for InicioPermPayBack_Set, using Parameters.InicioPermPayBack_Set and
            ''' table "SetViabilidade".
            ''' </summary>
            Public ReadOnly Property InicioPermPayBack_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("InicioPermPayBack_Set") Then
                        Return _clause.JoinConditions("InicioPermPayBack_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("InicioPermPayBack_Set", _SetViabilidade.Parameters.InicioPermPayBack_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' NumParcPermuta_Set condition. Its key literal and column name must stay identical
            ''' for the lookup to find the stored entry.
            ''' </summary>
            Public ReadOnly Property NumParcPermuta_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumParcPermuta_Set") Then
                        Return _clause.JoinConditions("NumParcPermuta_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumParcPermuta_Set", _SetViabilidade.Parameters.NumParcPermuta_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns or builds the BCalcPermInicioPagto_Set condition, spelled exactly as in its
            ''' Parameters member.
            ''' </summary>
            Public ReadOnly Property BCalcPermInicioPagto_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("BCalcPermInicioPagto_Set") Then
                        Return _clause.JoinConditions("BCalcPermInicioPagto_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("BCalcPermInicioPagto_Set", _SetViabilidade.Parameters.BCalcPermInicioPagto_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' TaxaAdmPerFisica_Set condition, created with the Equal operand when _clause does not
            ''' contain the key.
            ''' </summary>
            Public ReadOnly Property TaxaAdmPerFisica_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TaxaAdmPerFisica_Set") Then
                        Return _clause.JoinConditions("TaxaAdmPerFisica_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TaxaAdmPerFisica_Set", _SetViabilidade.Parameters.TaxaAdmPerFisica_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gets or creates the CategPerFisica_Set condition. Its key is separate from
            ''' "CategAdmPerFisica_Set" below.
            ''' </summary>
            Public ReadOnly Property CategPerFisica_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CategPerFisica_Set") Then
                        Return _clause.JoinConditions("CategPerFisica_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CategPerFisica_Set", _SetViabilidade.Parameters.CategPerFisica_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CategAdmPerFisica_Set is the last column property. Like the others, it registers on
            ''' the shared _clause on its first read.
            ''' </summary>
            Public ReadOnly Property CategAdmPerFisica_Set() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CategAdmPerFisica_Set") Then
                        Return _clause.JoinConditions("CategAdmPerFisica_Set")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CategAdmPerFisica_Set", _SetViabilidade.Parameters.CategAdmPerFisica_Set, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SetViabilidade")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' The ComVisible(False) attribute hides JoinsProxy from COM clients. It derives from
    ''' ListJoinsParameter, whose list of joins it indexes by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' The constructor is empty, so all list state comes from the ListJoinsParameter base.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Shadows the base indexer so that lookups by alias return a typed
        ''' _SetViabilidade.JoinClause instead of the base entry type.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As _SetViabilidade.JoinClause
            Get
                ' The alias is checked with Contains before it is read, so an unknown alias
                ' returns Nothing rather than reaching MyBase.Item.
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is created on every access, so two reads of the
                    ' same alias give different wrapper objects around the same base entry.
                    Return New _SetViabilidade.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Callers must check for Nothing before using the result, because a missing
                    ' alias is reported this way instead of by an exception.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

End Class
