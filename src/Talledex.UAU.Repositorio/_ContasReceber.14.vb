' Gives typed, per-column access to join conditions on the ContasReceber table, and a typed lookup
' of stored joins by alias. Each column property on TearOffJoinParameter looks up its column name
' in Me._clause.JoinConditions. When the name is absent, it builds a JoinCondition with the Equal
' operand and the table name "ContasReceber" and registers it through AddJoinCondition, so that
' dictionary is the state every property shares. Each property adds its condition only on its
' first read, and later reads on that clause find the stored one. JoinsProxy sits over
' ListJoinsParameter and returns a stored join wrapped in a new JoinClause, or Nothing for an
' alias it does not hold.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ContasReceber
    Inherits SqlClientEntity

    Partial Public Class JoinClause
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' This is the typed accessor for the CobrarImposto_prc join condition on
            ''' ContasReceber. Every property in this class follows the same get-or-create
            ''' pattern. The property name, the dictionary key and the first constructor
            ''' argument are the same literal, and all three must stay identical when a column
            ''' is renamed or added.
            ''' </summary>
            Public ReadOnly Property CobrarImposto_prc() As JoinCondition
                Get
                    ' Both branches below assign where, so the Nothing it starts with is never
                    ' what the getter returns.
                    Dim where As JoinCondition = Nothing
                    ' Reading this property changes the clause. The first read adds a
                    ' condition, and later reads return that same instance, so settings made
                    ' on it build up instead of starting fresh.
                    If (Me._clause.JoinConditions.ContainsKey("CobrarImposto_prc")) Then
                        ' This indexer read is guarded by the ContainsKey check on the same
                        ' literal just above. If the two literals ever drift apart, the check and
                        ' the read would look at different entries and the read could ask for a
                        ' key that was never tested.
                        where = Me._clause.JoinConditions("CobrarImposto_prc")
                    Else
                        ' The defaults here (the Equal operand and the table name
                        ' "ContasReceber") are applied only when the condition is created. A
                        ' later read returns the condition as the caller last left it, not as
                        ' built here.
                        where = New JoinCondition("CobrarImposto_prc", Parameters.CobrarImposto_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        ' The check above and this add are separate steps, so a single clause
                        ' should not be filled from more than one thread at a time.
                        Me._clause.AddJoinCondition(where)
                    End If

                    ' The caller gets the very object held in the clause's JoinConditions, so any
                    ' change it makes to the condition is seen by whatever later reads that
                    ' clause.
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Traced on a clause with no conditions: the first read finds no "CobrarCorrecao_prc"
            ''' key, builds one condition and adds it, leaving one entry. A second read finds the
            ''' key and returns that entry, so the count stays at one however often the property is
            ''' read.
            ''' </summary>
            Public ReadOnly Property CobrarCorrecao_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' ContainsKey is the only test made before deciding to create, so an existing
                    ' entry is reused in whatever state it was left. A clause used for a second
                    ' query still carries the first query's settings on this condition.
                    If (Me._clause.JoinConditions.ContainsKey("CobrarCorrecao_prc")) Then
                        where = Me._clause.JoinConditions("CobrarCorrecao_prc")
                    Else
                        ' The second argument is the Parameters member named like the key. When
                        ' this block is copied for a new column, changing the key but not this
                        ' member would file one column's parameter under another column's name.
                        where = New JoinCondition("CobrarCorrecao_prc", Parameters.CobrarCorrecao_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        ' Without this add, the new condition would be returned but not stored.
                        ' The next read would build a fresh one, and any setting made on the first
                        ' would be missing from the clause.
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Each property reads and writes only its own key. Reading CobrarCPMF_prc after
            ''' CobrarImposto_prc leaves the first entry alone and adds a second, giving two
            ''' conditions in the clause.
            ''' </summary>
            Public ReadOnly Property CobrarCPMF_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CobrarCPMF_prc")) Then
                        where = Me._clause.JoinConditions("CobrarCPMF_prc")
                    Else
                        where = New JoinCondition("CobrarCPMF_prc", Parameters.CobrarCPMF_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property RepassarLocador_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("RepassarLocador_prc")) Then
                        where = Me._clause.JoinConditions("RepassarLocador_prc")
                    Else
                        ' Every accessor in this class passes the same table name,
                        ' "ContasReceber", as the last argument, so all conditions built here
                        ' refer to that one table whichever column they name.
                        where = New JoinCondition("RepassarLocador_prc", Parameters.RepassarLocador_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property ValDescontoCusta_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("ValDescontoCusta_prc")) Then
                        where = Me._clause.JoinConditions("ValDescontoCusta_prc")
                    Else
                        where = New JoinCondition("ValDescontoCusta_prc", Parameters.ValDescontoCusta_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            ''' <summary>
            ''' CapDescontoCusta_prc and ValDescontoCusta_prc above share a suffix but are separate
            ''' keys, so a value set on one condition never appears on the other.
            ''' </summary>
            Public ReadOnly Property CapDescontoCusta_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CapDescontoCusta_prc")) Then
                        where = Me._clause.JoinConditions("CapDescontoCusta_prc")
                    Else
                        where = New JoinCondition("CapDescontoCusta_prc", Parameters.CapDescontoCusta_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property ValDescontoImposto_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("ValDescontoImposto_prc")) Then
                        where = Me._clause.JoinConditions("ValDescontoImposto_prc")
                    Else
                        where = New JoinCondition("ValDescontoImposto_prc", Parameters.ValDescontoImposto_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property TotParcGrupo_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("TotParcGrupo_prc")) Then
                        where = Me._clause.JoinConditions("TotParcGrupo_prc")
                    Else
                        ' The third, fifth and sixth arguments are the same String.Empty, False
                        ' and Nothing in every accessor here, so no column gets different settings
                        ' from them at creation. Any difference between columns has to be set on
                        ' the returned condition.
                        where = New JoinCondition("TotParcGrupo_prc", Parameters.TotParcGrupo_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            ''' <summary>
            ''' This name ends in "_Prc" with a capital P, as do DtJurosComJuros_Prc, Obs_Prc
            ''' and CapRepasse_Prc. The key and constructor literals follow the property name
            ''' exactly, so change the case everywhere or nowhere.
            ''' </summary>
            Public ReadOnly Property DataCad_Prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DataCad_Prc")) Then
                        where = Me._clause.JoinConditions("DataCad_Prc")
                    Else
                        ' VB identifiers ignore case, so the property name and
                        ' Parameters.DataCad_Prc would resolve under either spelling. Only the
                        ' string literals carry case, and they are what the clause stores and
                        ' looks up.
                        where = New JoinCondition("DataCad_Prc", Parameters.DataCad_Prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property DtJurosComJuros_Prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DtJurosComJuros_Prc")) Then
                        where = Me._clause.JoinConditions("DtJurosComJuros_Prc")
                    Else
                        where = New JoinCondition("DtJurosComJuros_Prc", Parameters.DtJurosComJuros_Prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property Obs_Prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Obs_Prc")) Then
                        where = Me._clause.JoinConditions("Obs_Prc")
                    Else
                        where = New JoinCondition("Obs_Prc", Parameters.Obs_Prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property DataIniPeriodoAluguel_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DataIniPeriodoAluguel_prc")) Then
                        where = Me._clause.JoinConditions("DataIniPeriodoAluguel_prc")
                    Else
                        where = New JoinCondition("DataIniPeriodoAluguel_prc", Parameters.DataIniPeriodoAluguel_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property CapRepasse_Prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CapRepasse_Prc")) Then
                        where = Me._clause.JoinConditions("CapRepasse_Prc")
                    Else
                        where = New JoinCondition("CapRepasse_Prc", Parameters.CapRepasse_Prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            ''' <summary>
            ''' NumeroBanco_prc and ContaBanco_prc below are separate keys, so filtering a join on
            ''' both columns takes a read of each property and leaves two Equal conditions in the
            ''' clause.
            ''' </summary>
            Public ReadOnly Property NumeroBanco_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumeroBanco_prc")) Then
                        where = Me._clause.JoinConditions("NumeroBanco_prc")
                    Else
                        where = New JoinCondition("NumeroBanco_prc", Parameters.NumeroBanco_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property ContaBanco_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("ContaBanco_prc")) Then
                        where = Me._clause.JoinConditions("ContaBanco_prc")
                    Else
                        where = New JoinCondition("ContaBanco_prc", Parameters.ContaBanco_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property NumPcb_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The key for this column is spelled exactly "NumPcb_prc". Code that reads
                    ' JoinConditions directly must use that same spelling to reach the condition
                    ' made here.
                    If (Me._clause.JoinConditions.ContainsKey("NumPcb_prc")) Then
                        where = Me._clause.JoinConditions("NumPcb_prc")
                    Else
                        where = New JoinCondition("NumPcb_prc", Parameters.NumPcb_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property DataSegJuros_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DataSegJuros_prc")) Then
                        where = Me._clause.JoinConditions("DataSegJuros_prc")
                    Else
                        ' Creation always applies the Equal operand, including for date and
                        ' percentage columns such as this one and PorcSegJuros_prc. Any other
                        ' comparison has to be set on the returned condition after the first read.
                        where = New JoinCondition("DataSegJuros_prc", Parameters.DataSegJuros_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property PorcSegJuros_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("PorcSegJuros_prc")) Then
                        where = Me._clause.JoinConditions("PorcSegJuros_prc")
                    Else
                        where = New JoinCondition("PorcSegJuros_prc", Parameters.PorcSegJuros_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            ''' <summary>
            ''' CarenciaAtraso_prc is the leading part of CarenciaAtrasoCorrecao_prc, but the
            ''' dictionary matches whole keys. The two properties keep separate conditions, and
            ''' reading one never returns the other's.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CarenciaAtraso_prc")) Then
                        where = Me._clause.JoinConditions("CarenciaAtraso_prc")
                    Else
                        where = New JoinCondition("CarenciaAtraso_prc", Parameters.CarenciaAtraso_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_prc")) Then
                        where = Me._clause.JoinConditions("CarenciaAtrasoCorrecao_prc")
                    Else
                        where = New JoinCondition("CarenciaAtrasoCorrecao_prc", Parameters.CarenciaAtrasoCorrecao_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property CobrarJurosProRata_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The same holds here. Reading CobrarJurosProRata_prc on a clause that holds
                    ' only the CobrarJurosProRataPrimeiroMes_prc key still creates and adds a new
                    ' condition for the shorter name.
                    If (Me._clause.JoinConditions.ContainsKey("CobrarJurosProRata_prc")) Then
                        where = Me._clause.JoinConditions("CobrarJurosProRata_prc")
                    Else
                        where = New JoinCondition("CobrarJurosProRata_prc", Parameters.CobrarJurosProRata_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoSeguro_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("TipoSeguro_prc")) Then
                        where = Me._clause.JoinConditions("TipoSeguro_prc")
                    Else
                        where = New JoinCondition("TipoSeguro_prc", Parameters.TipoSeguro_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CobrarJurosProRataPrimeiroMes_prc")) Then
                        where = Me._clause.JoinConditions("CobrarJurosProRataPrimeiroMes_prc")
                    Else
                        where = New JoinCondition("CobrarJurosProRataPrimeiroMes_prc", Parameters.CobrarJurosProRataPrimeiroMes_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property CapDescontoCondicional_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CapDescontoCondicional_prc")) Then
                        where = Me._clause.JoinConditions("CapDescontoCondicional_prc")
                    Else
                        where = New JoinCondition("CapDescontoCondicional_prc", Parameters.CapDescontoCondicional_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            ''' <summary>
            ''' A new column accessor is a full copy of this block. The new name has to appear in
            ''' the property, in both key literals and in the first constructor argument, and it
            ''' must be paired with the matching Parameters member.
            ''' </summary>
            Public ReadOnly Property NumMdrPreferencial_prc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumMdrPreferencial_prc")) Then
                        where = Me._clause.JoinConditions("NumMdrPreferencial_prc")
                    Else
                        ' The last argument fixes the table for this condition at "ContasReceber"
                        ' when it is built. The alias under which JoinsProxy files a join is not
                        ' consulted anywhere in these getters.
                        where = New JoinCondition("NumMdrPreferencial_prc", Parameters.NumMdrPreferencial_prc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    '''  Classe usada somente para proporcionar tipagem a montagem da clausula Join
    ''' </summary>        
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' The constructor only forwards to the base list, and the proxy declares no fields of its
        ''' own, so every stored join lives in ListJoinsParameter. ComVisible(False) keeps this
        ''' class hidden from COM clients.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' This typed indexer exposes a stored join as a JoinClause so its column conditions
        ''' can be reached by name. The Contains check runs first so a missing alias never
        ''' reaches the base indexer.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains and Item both come from the base list and are keyed by the alias string
                ' as given. This getter does no trimming or other change to the alias before the
                ' lookup.
                If MyBase.Contains(JoinedAlias) Then
                    ' Each read builds a new JoinClause wrapper, so two reads of the same
                    ' alias give different objects over the same stored join. Compare the
                    ' joins, not the wrappers.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias returns Nothing instead of raising an error, so callers
                    ' must test the result before reading any column condition from it.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

End Class
