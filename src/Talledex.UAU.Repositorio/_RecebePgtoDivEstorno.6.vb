' Exposes, for each column of the RecebePgtoDivEstorno entity, a join condition that callers
' attach to a join clause, along with a collection that returns join clauses by alias. JoinsProxy
' looks up a stored join parameter by its alias and wraps it in a JoinClause. The
' TearOffJoinParameter nested inside JoinClause then offers one property per column. Reading such
' a property creates that column's JoinCondition on first use, registers it on the clause held in
' _clause, and returns the same instance on later reads. Values set on it therefore build up on
' the clause instead of being lost, and no condition exists for a column until its property has
' been read.
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _RecebePgtoDivEstorno
    Inherits SqlClientEntity

#Region "TearOff's"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Lazily creates and caches the equality join condition for CapCorrecao_rpde; every
            ''' column property in this class repeats this pattern unchanged.
            ''' </summary>
            Public ReadOnly Property CapCorrecao_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The column name is the lookup key; a hit means an earlier read of this
                    ' property already registered a condition on this clause.
                    If _clause.JoinConditions.ContainsKey("CapCorrecao_rpde") Then
                        ' Returning the registered instance keeps repeated reads pointing at one
                        ' object; for example, reading the property twice and setting a value
                        ' through each read configures one condition, not two.
                        Return _clause.JoinConditions("CapCorrecao_rpde")
                    Else
                        ' The arguments are the column name (the same string tested above), the
                        ' column's entry from _RecebePgtoDivEstorno.Parameters, an empty string,
                        ' the Equal operand, False, Nothing and the entity name
                        ' RecebePgtoDivEstorno. Only the operand visibly fixes the comparison as
                        ' equality.
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CapCorrecao_rpde", _RecebePgtoDivEstorno.Parameters.CapCorrecao_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        ' Registration has to happen before returning so the next read finds the
                        ' key; if the name AddJoinCondition stores differed from the string tested
                        ' above, each read would register yet another condition.
                        _clause.AddJoinCondition(where)
                        ' The condition comes back already attached to the clause, so callers do
                        ' not add it themselves.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lazy pattern, keyed by CapMulta_rpde; reading only this property on a fresh
            ''' clause leaves exactly one condition registered for it.
            ''' </summary>
            Public ReadOnly Property CapMulta_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapMulta_rpde") Then
                        Return _clause.JoinConditions("CapMulta_rpde")
                    Else
                        ' The key string and the Parameters entry must name the same column; a
                        ' copied block that updates only one of them would make the cached key and
                        ' the condition's parameter disagree.
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CapMulta_rpde", _RecebePgtoDivEstorno.Parameters.CapMulta_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CapJurosAtr_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapJurosAtr_rpde") Then
                        Return _clause.JoinConditions("CapJurosAtr_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CapJurosAtr_rpde", _RecebePgtoDivEstorno.Parameters.CapJurosAtr_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CapAcrescimo_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapAcrescimo_rpde") Then
                        Return _clause.JoinConditions("CapAcrescimo_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CapAcrescimo_rpde", _RecebePgtoDivEstorno.Parameters.CapAcrescimo_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CapDesconto_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDesconto_rpde") Then
                        Return _clause.JoinConditions("CapDesconto_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CapDesconto_rpde", _RecebePgtoDivEstorno.Parameters.CapDesconto_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CapDescontoAntec_rpde and CapDesconto_rpde are different key strings, so reading
            ''' both properties registers two separate conditions.
            ''' </summary>
            Public ReadOnly Property CapDescontoAntec_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDescontoAntec_rpde") Then
                        Return _clause.JoinConditions("CapDescontoAntec_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CapDescontoAntec_rpde", _RecebePgtoDivEstorno.Parameters.CapDescontoAntec_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CapTaxaBol_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapTaxaBol_rpde") Then
                        Return _clause.JoinConditions("CapTaxaBol_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CapTaxaBol_rpde", _RecebePgtoDivEstorno.Parameters.CapTaxaBol_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CapDescontoCusta_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDescontoCusta_rpde") Then
                        Return _clause.JoinConditions("CapDescontoCusta_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CapDescontoCusta_rpde", _RecebePgtoDivEstorno.Parameters.CapDescontoCusta_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The order is check first, then add; adding before the check would register a fresh
            ''' condition on every read and break the one-instance-per-column rule.
            ''' </summary>
            Public ReadOnly Property CapRepasse_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapRepasse_rpde") Then
                        Return _clause.JoinConditions("CapRepasse_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CapRepasse_rpde", _RecebePgtoDivEstorno.Parameters.CapRepasse_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property HistLancRec_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("HistLancRec_rpde") Then
                        Return _clause.JoinConditions("HistLancRec_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("HistLancRec_rpde", _RecebePgtoDivEstorno.Parameters.HistLancRec_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Date columns get the same Equal operand as the amount columns; nothing in this class
            ''' selects a range or inequality comparison.
            ''' </summary>
            Public ReadOnly Property DataContabil_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataContabil_rpde") Then
                        Return _clause.JoinConditions("DataContabil_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("DataContabil_rpde", _RecebePgtoDivEstorno.Parameters.DataContabil_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataVenci_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataVenci_rpde") Then
                        Return _clause.JoinConditions("DataVenci_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("DataVenci_rpde", _RecebePgtoDivEstorno.Parameters.DataVenci_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataRec_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataRec_rpde") Then
                        Return _clause.JoinConditions("DataRec_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("DataRec_rpde", _RecebePgtoDivEstorno.Parameters.DataRec_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TotParcGrupo_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TotParcGrupo_rpde") Then
                        Return _clause.JoinConditions("TotParcGrupo_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("TotParcGrupo_rpde", _RecebePgtoDivEstorno.Parameters.TotParcGrupo_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Merely reading DataCad_rpde registers a condition even if no value is ever set on
            ''' it, so inspecting a property changes the clause.
            ''' </summary>
            Public ReadOnly Property DataCad_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataCad_rpde") Then
                        Return _clause.JoinConditions("DataCad_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("DataCad_rpde", _RecebePgtoDivEstorno.Parameters.DataCad_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrCad_rpde") Then
                        Return _clause.JoinConditions("UsrCad_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("UsrCad_rpde", _RecebePgtoDivEstorno.Parameters.UsrCad_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This is the last column property; a column that has no block like this one cannot be
            ''' reached through the tear-off.
            ''' </summary>
            Public ReadOnly Property CapDescontoCondicional_rpde() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDescontoCondicional_rpde") Then
                        Return _clause.JoinConditions("CapDescontoCondicional_rpde")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CapDescontoCondicional_rpde", _RecebePgtoDivEstorno.Parameters.CapDescontoCondicional_rpde, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDivEstorno")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' A collection over stored join parameters that exposes each one by alias as a JoinClause
    ''' wrapper.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Starts with no entries; the base class holds the join parameters that the indexer reads.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The lookup uses the alias under which the join was stored. An unknown alias yields
        ''' Nothing rather than an exception, so callers must test the result before chaining into
        ''' the tear-off properties.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Testing Contains first means MyBase.Item is only read for an alias that is
                ' present.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is built on every call, so two reads of the same
                    ' alias return different wrapper objects; compare the underlying parameter,
                    ' not the wrappers, when checking identity.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Nothing marks a missing alias; using the result without checking it throws a
                    ' NullReferenceException.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

End Class
