' Extends the partial AdiantamentoQuinz entity with per-column join-condition accessors and a
' proxy that hands out JoinClause wrappers by alias. Inside JoinClause, TearOffJoinParameter
' exposes fifteen read-only properties, one per AdiantamentoQuinz column, all sharing the
' _clause.JoinConditions collection keyed by column name. The first read of a column builds its
' JoinCondition and registers it through AddJoinCondition, and later reads return that stored
' instance. Because registration happens on read, the collection includes every column whose
' property has been read, whether or not the caller went on to configure it.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _AdiantamentoQuinz
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

#Region "TearOff's class"

        Partial Public Class TearOffJoinParameter

#Region "ValProventos_AdQ"

            ''' <summary>
            ''' Get-or-create: the first read builds a condition for ValProventos_AdQ and
            ''' registers it in _clause, and later reads return that same instance. Merely
            ''' reading the property therefore adds a join condition, even from a debugger
            ''' watch. Settings made on the returned object persist for later reads.
            ''' </summary>
            Public ReadOnly Property ValProventos_AdQ() As JoinCondition
                Get
                    ' Both branches assign where before the Return, so this Nothing initialiser is
                    ' never what the getter hands back on its own; the result is either the stored
                    ' entry or the newly built one.
                    Dim where As JoinCondition = Nothing
                    ' The lookup key must equal the name passed to the JoinCondition
                    ' constructor below. If they differ, the lookup never finds the stored
                    ' condition, and each read creates and adds another one.
                    If Me._clause.JoinConditions.ContainsKey("ValProventos_AdQ") Then
                        ' Returning the stored object rather than a fresh copy is what lets a
                        ' caller read the property once, set its operand or value, and see those
                        ' settings again on a later read of the same property.
                        where = Me._clause.JoinConditions("ValProventos_AdQ")
                    Else
                        ' New conditions start with the Equal operand and are bound to the
                        ' AdiantamentoQuinz table.
                        where = New JoinCondition("ValProventos_AdQ", Parameters.ValProventos_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        ' Registering the condition before returning it is what sends the next
                        ' read down the ContainsKey branch.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' Worked example: starting from an empty collection, the first read takes the
                    ' Else branch and the collection goes from 0 to 1 entry; a second read finds
                    ' the key, takes the first branch, and the count stays at 1 with the same
                    ' object returned.
                    Return where
                End Get
            End Property

#End Region

#Region "ValDescontos_AdQ"

            ''' <summary>
            ''' This and every property below follow the same get-or-create rule. Each one's
            ''' string key must match both its constructor name and its Parameters member.
            ''' </summary>
            Public ReadOnly Property ValDescontos_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The string literal appears three times in each property, as lookup key,
                    ' indexer key and constructor name, so renaming a column means changing all
                    ' three together or the get-or-create rule breaks.
                    If Me._clause.JoinConditions.ContainsKey("ValDescontos_AdQ") Then
                        where = Me._clause.JoinConditions("ValDescontos_AdQ")
                    Else
                        ' Apart from the column name and its Parameters member, the constructor
                        ' arguments are the same in all fifteen properties, so a change to the
                        ' default operand or table name has to be repeated in each one.
                        where = New JoinCondition("ValDescontos_AdQ", Parameters.ValDescontos_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        ' Adding happens only in the Else branch, so as long as the key matches
                        ' the constructor name, these getters register at most one condition per
                        ' column.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "ValBruto_AdQ"

            ''' <summary>
            ''' Reads of different properties accumulate: reading ValDescontos_AdQ and then
            ''' ValBruto_AdQ leaves two separate entries in _clause, one under each key, and neither
            ''' read affects the other's condition.
            ''' </summary>
            Public ReadOnly Property ValBruto_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValBruto_AdQ") Then
                        where = Me._clause.JoinConditions("ValBruto_AdQ")
                    Else
                        where = New JoinCondition("ValBruto_AdQ", Parameters.ValBruto_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "ValTribIrrf_AdQ"

            ''' <summary>
            ''' Each property touches only its own key, so reading ValTribIrrf_AdQ never replaces or
            ''' resets a condition already registered under another column.
            ''' </summary>
            Public ReadOnly Property ValTribIrrf_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValTribIrrf_AdQ") Then
                        where = Me._clause.JoinConditions("ValTribIrrf_AdQ")
                    Else
                        where = New JoinCondition("ValTribIrrf_AdQ", Parameters.ValTribIrrf_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "PorcAliqIrrf_AdQ"

            Public ReadOnly Property PorcAliqIrrf_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("PorcAliqIrrf_AdQ") Then
                        where = Me._clause.JoinConditions("PorcAliqIrrf_AdQ")
                    Else
                        ' A condition built here starts with the Equal operand; switching it to
                        ' another operand has to be done on the returned object, and the change
                        ' then sticks for later reads.
                        where = New JoinCondition("PorcAliqIrrf_AdQ", Parameters.PorcAliqIrrf_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "DataPgto_AdQ"

            Public ReadOnly Property DataPgto_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataPgto_AdQ") Then
                        where = Me._clause.JoinConditions("DataPgto_AdQ")
                    Else
                        ' DataPgto_AdQ and DataPrevistaPgto_AdQ use distinct keys, so reading both
                        ' registers two independent conditions, even though their names share a
                        ' prefix.
                        where = New JoinCondition("DataPgto_AdQ", Parameters.DataPgto_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "CAP_AdQ"

            Public ReadOnly Property CAP_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CAP_AdQ") Then
                        where = Me._clause.JoinConditions("CAP_AdQ")
                    Else
                        ' CAP_AdQ follows the same pattern; its key, constructor name and
                        ' Parameters member all use the identical spelling, which the lookup
                        ' depends on.
                        where = New JoinCondition("CAP_AdQ", Parameters.CAP_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "DataPrevistaPgto_AdQ"

            Public ReadOnly Property DataPrevistaPgto_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataPrevistaPgto_AdQ") Then
                        where = Me._clause.JoinConditions("DataPrevistaPgto_AdQ")
                    Else
                        where = New JoinCondition("DataPrevistaPgto_AdQ", Parameters.DataPrevistaPgto_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "ValSalBase_AdQ"

            Public ReadOnly Property ValSalBase_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValSalBase_AdQ") Then
                        where = Me._clause.JoinConditions("ValSalBase_AdQ")
                    Else
                        where = New JoinCondition("ValSalBase_AdQ", Parameters.ValSalBase_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "CodCargo_AdQ"

            Public ReadOnly Property CodCargo_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodCargo_AdQ") Then
                        where = Me._clause.JoinConditions("CodCargo_AdQ")
                    Else
                        ' Two reads in a row, for example one to set a value and one to inspect
                        ' it, act on one CodCargo_AdQ object because the second read finds the key
                        ' registered by the first.
                        where = New JoinCondition("CodCargo_AdQ", Parameters.CodCargo_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "NumFunc_AdQ"

            Public ReadOnly Property NumFunc_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumFunc_AdQ") Then
                        where = Me._clause.JoinConditions("NumFunc_AdQ")
                    Else
                        where = New JoinCondition("NumFunc_AdQ", Parameters.NumFunc_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "CodDep_AdQ"

            Public ReadOnly Property CodDep_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodDep_AdQ") Then
                        where = Me._clause.JoinConditions("CodDep_AdQ")
                    Else
                        ' Nothing in this getter checks the state of the stored condition;
                        ' whatever an earlier caller left on it is returned as is.
                        where = New JoinCondition("CodDep_AdQ", Parameters.CodDep_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "BaseBrutaIRRF_AdQ"

            Public ReadOnly Property BaseBrutaIRRF_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("BaseBrutaIRRF_AdQ") Then
                        where = Me._clause.JoinConditions("BaseBrutaIRRF_AdQ")
                    Else
                        where = New JoinCondition("BaseBrutaIRRF_AdQ", Parameters.BaseBrutaIRRF_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "VlrDedIRRFDependente_AdQ"

            Public ReadOnly Property VlrDedIRRFDependente_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("VlrDedIRRFDependente_AdQ") Then
                        where = Me._clause.JoinConditions("VlrDedIRRFDependente_AdQ")
                    Else
                        where = New JoinCondition("VlrDedIRRFDependente_AdQ", Parameters.VlrDedIRRFDependente_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

#Region "IndicaCalculoIRRF_AdQ"

            ''' <summary>
            ''' Last of the fifteen accessors; no code here removes an entry, so once read, a
            ''' condition stays in _clause for as long as that collection keeps it.
            ''' </summary>
            Public ReadOnly Property IndicaCalculoIRRF_AdQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("IndicaCalculoIRRF_AdQ") Then
                        where = Me._clause.JoinConditions("IndicaCalculoIRRF_AdQ")
                    Else
                        where = New JoinCondition("IndicaCalculoIRRF_AdQ", Parameters.IndicaCalculoIRRF_AdQ, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoQuinz")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

        End Class

#End Region

    End Class

    ''' <summary>
    ''' Keeps this proxy out of COM type exposure even if the assembly as a whole is marked
    ''' COM-visible.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' The body is empty, so any setup comes from the base ListJoinsParameter constructor,
        ''' which Visual Basic calls implicitly before this body runs.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Shadows hides the base indexer rather than overriding it. Code holding this object
        ''' through a ListJoinsParameter reference still gets the base item, not a JoinClause.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias yields Nothing rather than an exception, so callers must
                ' test the result before using it.
                If Me.Contains(JoinedAlias) Then
                    ' Each read wraps the stored entry in a new JoinClause, so two reads of
                    ' the same alias give different objects. Identify them by alias, not by
                    ' reference.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Reaching this branch means Contains rejected the alias, so MyBase.Item is
                    ' called only for aliases that Contains accepts; for example, with only alias
                    ' a stored, Item("b") lands here and returns Nothing while Item("a") gets a
                    ' fresh wrapper.
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
