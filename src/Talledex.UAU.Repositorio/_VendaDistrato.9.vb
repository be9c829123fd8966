' Builds join conditions on VendaDistrato columns only when a caller first asks for them, and
' looks up join clauses by the alias of the joined table. Each TearOffJoinParameter property
' checks the join-condition dictionary of the clause it is attached to under its column name. If a
' condition is already there, it returns it. If not, it creates an Equal condition bound to the
' matching entry in Parameters, registers it on the clause and returns it. JoinsProxy looks up an
' alias in the join list it inherits and wraps the entry it finds in a JoinClause, so callers go
' from the proxy to a clause and then to a per-column condition.
Imports System

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaDistrato
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class JoinClause
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The dictionary key is the column name, and it must match the name passed to the
            ''' JoinCondition constructor below. If the two differed, each read would miss the
            ''' lookup and register another condition for the same column.
            ''' </summary>
            Public ReadOnly Property DataVenc_vdd() As JoinCondition
                Get
                    ' The first read creates the condition and every later read returns that same
                    ' instance. So a value or operand set on it through one access is still there
                    ' on the next access to this property.
                    If _clause.JoinConditions.ContainsKey("DataVenc_vdd") Then
                        Return _clause.JoinConditions("DataVenc_vdd")
                    Else
                        ' The operand defaults to Equal and the table name is fixed to
                        ' "VendaDistrato", so one pattern serves every column. A caller who needs
                        ' a different comparison has to change it on the returned object.
                        Dim where As JoinCondition = New JoinCondition("DataVenc_vdd", Parameters.DataVenc_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        ' Registering the condition before returning it is what makes the
                        ' ContainsKey check above succeed on the next read. Without this step,
                        ' each access would hand back a new condition that the clause never holds.
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and bound to FrequenciaDia_vdd.
            ''' </summary>
            Public ReadOnly Property FrequenciaDia_vdd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("FrequenciaDia_vdd") Then
                        Return _clause.JoinConditions("FrequenciaDia_vdd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("FrequenciaDia_vdd", Parameters.FrequenciaDia_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property GerarProcPgto_vdd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("GerarProcPgto_vdd") Then
                        Return _clause.JoinConditions("GerarProcPgto_vdd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("GerarProcPgto_vdd", Parameters.GerarProcPgto_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for TipoDistrato_vdd. Because conditions are only added here and never
            ''' removed, the clause holds one entry for each distinct column that has been read.
            ''' </summary>
            Public ReadOnly Property TipoDistrato_vdd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoDistrato_vdd") Then
                        Return _clause.JoinConditions("TipoDistrato_vdd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoDistrato_vdd", Parameters.TipoDistrato_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAssinatura_vdd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataAssinatura_vdd") Then
                        Return _clause.JoinConditions("DataAssinatura_vdd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataAssinatura_vdd", Parameters.DataAssinatura_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CategDistrato_vdd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CategDistrato_vdd") Then
                        Return _clause.JoinConditions("CategDistrato_vdd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CategDistrato_vdd", Parameters.CategDistrato_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for PermitirGerarProcDistNaoAprov_vdd. The long key still has to match
            ''' the constructor name and the Parameters member exactly.
            ''' </summary>
            Public ReadOnly Property PermitirGerarProcDistNaoAprov_vdd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PermitirGerarProcDistNaoAprov_vdd") Then
                        Return _clause.JoinConditions("PermitirGerarProcDistNaoAprov_vdd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PermitirGerarProcDistNaoAprov_vdd", Parameters.PermitirGerarProcDistNaoAprov_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpresaBanco_vdd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("EmpresaBanco_vdd") Then
                        Return _clause.JoinConditions("EmpresaBanco_vdd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("EmpresaBanco_vdd", Parameters.EmpresaBanco_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_vdd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumeroBanco_vdd") Then
                        Return _clause.JoinConditions("NumeroBanco_vdd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumeroBanco_vdd", Parameters.NumeroBanco_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ContaBanco_vdd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ContaBanco_vdd") Then
                        Return _clause.JoinConditions("ContaBanco_vdd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ContaBanco_vdd", Parameters.ContaBanco_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for Num_vdd, bound to Parameters.Num_vdd.
            ''' </summary>
            Public ReadOnly Property Num_vdd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Num_vdd") Then
                        Return _clause.JoinConditions("Num_vdd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Num_vdd", Parameters.Num_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for TipoAditivo_vdd, the last of the twelve column properties of this
            ''' tear-off. Each one registers at most one condition on the clause.
            ''' </summary>
            Public ReadOnly Property TipoAditivo_vdd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoAditivo_vdd") Then
                        Return _clause.JoinConditions("TipoAditivo_vdd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoAditivo_vdd", Parameters.TipoAditivo_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


        End Class

    End Class

    ''' <summary>
    ''' Excluded from COM visibility. The join list itself is held and managed by
    ''' ListJoinsParameter, and this proxy only adds typed access to it by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Constructor with no body, so any initial state of the list comes from the base class.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' A JoinClause lookup by the alias of the joined table, used as the default indexer, so
        ''' proxy(alias) works.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The check comes first so that an unknown alias returns Nothing rather than
                ' falling through to the base indexer.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is built on every read, so two reads of the same
                    ' alias give different wrapper objects around the same base entry.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Callers must test for Nothing before they reach a column property through
                    ' the result.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
