' Builds filter conditions for joins against the Provisionamento table, with one read-only
' property per column. Each property looks up a JoinCondition by column name in the JoinConditions
' collection of the shared _clause field. On a miss, it creates a condition with the Equal operand
' and the table name "Provisionamento", registers it through AddJoinCondition, and returns it.
' Because creating a condition also registers it, reading a property is enough to add that column
' to the join. JoinsProxy is the way in: its indexer finds a stored join parameter by alias and
' wraps it in a JoinClause.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _Provisionamento
    Inherits SqlClientEntity

#Region "Inner classes for advanced Customizations"

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Join parameter used by every property below. Its JoinConditions collection also
            ''' serves as the cache of created conditions, so it must be non-null before any
            ''' property is read, or the ContainsKey call throws.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' Read-or-create: the first read adds a condition and later reads return that same
            ''' object. For example, with no conditions yet, the first read misses and adds
            ''' ValorFGTSMes_Prov, giving one entry; a second read finds the key and still leaves
            ''' one entry.
            ''' </summary>
            Public ReadOnly Property ValorFGTSMes_Prov() As JoinCondition
                Get
                    ' Starts as Nothing but is assigned on both branches below, so the getter
                    ' never returns Nothing.
                    Dim where As JoinCondition = Nothing
                    ' The key checked here must equal the name passed to the JoinCondition
                    ' constructor below. If the two differed, the lookup would never hit and each
                    ' read would add another condition.
                    If _clause.JoinConditions.ContainsKey("ValorFGTSMes_Prov") Then
                        where = _clause.JoinConditions("ValorFGTSMes_Prov")
                    Else
                        ' Every property in this class builds its condition with the same fixed
                        ' arguments and differs only in the column name string and the matching
                        ' Parameters member. Adding a column means copying this block and changing
                        ' both names together.
                        where = New JoinCondition("ValorFGTSMes_Prov", Parameters.ValorFGTSMes_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        ' Registering the new condition is what makes it part of the join and what
                        ' lets the next read find it. Without this call, the property would return
                        ' a condition the join never sees and would create a fresh one on every
                        ' read.
                        _clause.AddJoinCondition(where)
                    End If
                    ' Returns the same instance the collection holds, so anything set on it
                    ' through this read is seen by later reads of the property.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same read-or-create pattern, keyed by "ValorInssMes_Prov". Each property keeps its
            ''' own key, so reading two different properties adds two separate conditions.
            ''' </summary>
            Public ReadOnly Property ValorInssMes_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValorInssMes_Prov") Then
                        where = _clause.JoinConditions("ValorInssMes_Prov")
                    Else
                        where = New JoinCondition("ValorInssMes_Prov", Parameters.ValorInssMes_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorBaixaMes_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValorBaixaMes_Prov") Then
                        where = _clause.JoinConditions("ValorBaixaMes_Prov")
                    Else
                        where = New JoinCondition("ValorBaixaMes_Prov", Parameters.ValorBaixaMes_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseRemuneracao_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("BaseRemuneracao_Prov") Then
                        where = _clause.JoinConditions("BaseRemuneracao_Prov")
                    Else
                        where = New JoinCondition("BaseRemuneracao_Prov", Parameters.BaseRemuneracao_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorVerbasFixas_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValorVerbasFixas_Prov") Then
                        where = _clause.JoinConditions("ValorVerbasFixas_Prov")
                    Else
                        where = New JoinCondition("ValorVerbasFixas_Prov", Parameters.ValorVerbasFixas_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMedias_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValorMedias_Prov") Then
                        where = _clause.JoinConditions("ValorMedias_Prov")
                    Else
                        where = New JoinCondition("ValorMedias_Prov", Parameters.ValorMedias_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorSalario_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValorSalario_Prov") Then
                        where = _clause.JoinConditions("ValorSalario_Prov")
                    Else
                        where = New JoinCondition("ValorSalario_Prov", Parameters.ValorSalario_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_Prov uses the same fixed arguments as every other column; nothing in these
            ''' getters varies with the kind of column.
            ''' </summary>
            Public ReadOnly Property DataCad_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("DataCad_Prov") Then
                        where = _clause.JoinConditions("DataCad_Prov")
                    Else
                        where = New JoinCondition("DataCad_Prov", Parameters.DataCad_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("UsrCad_Prov") Then
                        where = _clause.JoinConditions("UsrCad_Prov")
                    Else
                        where = New JoinCondition("UsrCad_Prov", Parameters.UsrCad_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorCalculo_Prov and the three properties after it share a name prefix, but each
            ''' checks and registers its own full key. Reading ValorCalculo_Prov therefore does not
            ''' return the condition created for ValorCalculoTerco_Prov.
            ''' </summary>
            Public ReadOnly Property ValorCalculo_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValorCalculo_Prov") Then
                        where = _clause.JoinConditions("ValorCalculo_Prov")
                    Else
                        where = New JoinCondition("ValorCalculo_Prov", Parameters.ValorCalculo_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The "Terco" variant gets its own key and its own Parameters member, independent of
            ''' ValorCalculo_Prov.
            ''' </summary>
            Public ReadOnly Property ValorCalculoTerco_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValorCalculoTerco_Prov") Then
                        where = _clause.JoinConditions("ValorCalculoTerco_Prov")
                    Else
                        where = New JoinCondition("ValorCalculoTerco_Prov", Parameters.ValorCalculoTerco_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The "Dobro" variant is likewise separate; reading it alone adds only this one
            ''' condition.
            ''' </summary>
            Public ReadOnly Property ValorCalculoDobro_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValorCalculoDobro_Prov") Then
                        where = _clause.JoinConditions("ValorCalculoDobro_Prov")
                    Else
                        where = New JoinCondition("ValorCalculoDobro_Prov", Parameters.ValorCalculoDobro_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The longest of the four related keys; it must stay identical in the ContainsKey
            ''' check, the indexer and the constructor.
            ''' </summary>
            Public ReadOnly Property ValorCalculoDobroTerco_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValorCalculoDobroTerco_Prov") Then
                        where = _clause.JoinConditions("ValorCalculoDobroTerco_Prov")
                    Else
                        where = New JoinCondition("ValorCalculoDobroTerco_Prov", Parameters.ValorCalculoDobroTerco_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Num_Prov follows the same read-or-create pattern; its first read registers an Equal
            ''' condition on that column.
            ''' </summary>
            Public ReadOnly Property Num_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("Num_Prov") Then
                        where = _clause.JoinConditions("Num_Prov")
                    Else
                        where = New JoinCondition("Num_Prov", Parameters.Num_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EmpresaProc_Prov is cached under its own name like the others, so reading it
            ''' repeatedly keeps a single entry.
            ''' </summary>
            Public ReadOnly Property EmpresaProc_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("EmpresaProc_Prov") Then
                        where = _clause.JoinConditions("EmpresaProc_Prov")
                    Else
                        where = New JoinCondition("EmpresaProc_Prov", Parameters.EmpresaProc_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ObraProc_Prov is also independent of EmpresaProc_Prov; using both in a join means
            ''' reading both properties.
            ''' </summary>
            Public ReadOnly Property ObraProc_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ObraProc_Prov") Then
                        where = _clause.JoinConditions("ObraProc_Prov")
                    Else
                        where = New JoinCondition("ObraProc_Prov", Parameters.ObraProc_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last column property. The order in which callers read these properties decides the
            ''' order in which AddJoinCondition receives the conditions.
            ''' </summary>
            Public ReadOnly Property QtdeAvosUmTerco_Prov() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("QtdeAvosUmTerco_Prov") Then
                        where = _clause.JoinConditions("QtdeAvosUmTerco_Prov")
                    Else
                        where = New JoinCondition("QtdeAvosUmTerco_Prov", Parameters.QtdeAvosUmTerco_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' Keeps the proxy from being exposed to COM; the rest of the class is unaffected by this
    ''' attribute.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Parameterless constructor with an empty body; all state lives in the base
        ''' ListJoinsParameter.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Default indexer, so a caller can write proxy("alias") to reach a join by its alias and
        ''' then read column properties from the result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Checking Contains first means an unknown alias gives Nothing instead of reaching
                ' the base Item lookup with an absent key. Callers must test the result for
                ' Nothing before using it.
                If MyBase.Contains(JoinedAlias) Then
                    ' Builds a new JoinClause wrapper on every access, so two reads of the same
                    ' alias return two different wrapper objects around what the base list holds
                    ' for that alias.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Unknown alias: nothing is created or added to the list, and the caller gets
                    ' Nothing.
                    Return Nothing
                End If
            End Get
        End Property


    End Class

#End Region

End Class
