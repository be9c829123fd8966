' Adds one get-or-create join condition per column of ReceberRecebidaParcelas, plus a proxy that
' returns join clauses by alias. Each TearOffJoinParameter property looks in the JoinConditions
' collection of the enclosing clause, reached through _clause. On the first read for a column it
' builds a JoinCondition that compares that column's parameter with Operand.Equal, registers it
' through AddJoinCondition, and returns it; later reads return whatever the collection already
' holds under that name. JoinsProxy is indexed by alias, wraps the base list's entry in a new
' JoinClause, and gives Nothing for an alias the list lacks.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits SqlClientEntity

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Shows the pattern every property below repeats: the name string is used for the
            ''' lookup, the indexer and the constructor, so it only works while all three literals
            ''' match exactly.
            ''' </summary>
            Public ReadOnly Property CorrecaoCrescente_ven() As JoinCondition
                Get
                    ' Both branches assign e, so this getter itself never returns Nothing.
                    Dim e As JoinCondition
                    ' Checking first keeps repeated reads from stacking duplicate conditions for
                    ' the same column on one clause.
                    If _clause.JoinConditions.ContainsKey("CorrecaoCrescente_ven") Then
                        ' Returns the stored object rather than a copy, so a caller that changes
                        ' it changes what the clause holds.
                        e = _clause.JoinConditions("CorrecaoCrescente_ven")
                    Else
                        ' Only the name and the Parameters member differ between properties. Every
                        ' getter here passes Operand.Equal, an empty string, False, Nothing and
                        ' the trailing string ReceberRecebidaParcelas in the same positions.
                        e = New JoinCondition("CorrecaoCrescente_ven", _ReceberRecebidaParcelas.Parameters.CorrecaoCrescente_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        ' Registering before returning is what makes the next read take the
                        ' ContainsKey branch. Without this call the clause would never hold the
                        ' condition, and every read would build a new, detached one.
                        _clause.AddJoinCondition(e)
                    End If
                    ' Either branch hands back the single condition tied to this name, so a caller
                    ' can read the property several times to set up one object.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Keyed by Data_Dep; if the string here is renamed in only one of its three places,
            ''' the lookup misses and a new condition is created on each read.
            ''' </summary>
            Public ReadOnly Property Data_Dep() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Data_Dep") Then
                        e = _clause.JoinConditions("Data_Dep")
                    Else
                        e = New JoinCondition("Data_Dep", _ReceberRecebidaParcelas.Parameters.Data_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Works the same way for SPEDPisCofins_ven; the key keeps the mixed casing of the
            ''' Parameters member it pairs with.
            ''' </summary>
            Public ReadOnly Property SPEDPisCofins_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("SPEDPisCofins_ven") Then
                        e = _clause.JoinConditions("SPEDPisCofins_ven")
                    Else
                        e = New JoinCondition("SPEDPisCofins_ven", _ReceberRecebidaParcelas.Parameters.SPEDPisCofins_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Keyed with an upper-case _Ven suffix, unlike most members, and the string must keep
            ''' that exact casing.
            ''' </summary>
            Public ReadOnly Property ValProvisaoCurto_Ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValProvisaoCurto_Ven") Then
                        e = _clause.JoinConditions("ValProvisaoCurto_Ven")
                    Else
                        e = New JoinCondition("ValProvisaoCurto_Ven", _ReceberRecebidaParcelas.Parameters.ValProvisaoCurto_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Separate entry from ValProvisaoCurto_Ven; each provisao column gets its own key, so
            ''' setting one never affects the other.
            ''' </summary>
            Public ReadOnly Property ValProvisaoLongo_Ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValProvisaoLongo_Ven") Then
                        e = _clause.JoinConditions("ValProvisaoLongo_Ven")
                    Else
                        e = New JoinCondition("ValProvisaoLongo_Ven", _ReceberRecebidaParcelas.Parameters.ValProvisaoLongo_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for CorrecaoAtrasoPerson_ven, under the same Equal operand as its
            ''' neighbours.
            ''' </summary>
            Public ReadOnly Property CorrecaoAtrasoPerson_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CorrecaoAtrasoPerson_ven") Then
                        e = _clause.JoinConditions("CorrecaoAtrasoPerson_ven")
                    Else
                        e = New JoinCondition("CorrecaoAtrasoPerson_ven", _ReceberRecebidaParcelas.Parameters.CorrecaoAtrasoPerson_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Keyed by VlrPrincipal_PrcVenda, a suffix found nowhere else here; copying the
            ''' pattern means keeping that exact text.
            ''' </summary>
            Public ReadOnly Property VlrPrincipal_PrcVenda() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("VlrPrincipal_PrcVenda") Then
                        e = _clause.JoinConditions("VlrPrincipal_PrcVenda")
                    Else
                        e = New JoinCondition("VlrPrincipal_PrcVenda", _ReceberRecebidaParcelas.Parameters.VlrPrincipal_PrcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Condition for PorcSegJuros_prc; a second read returns the first object instead of
            ''' registering again.
            ''' </summary>
            Public ReadOnly Property PorcSegJuros_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PorcSegJuros_prc") Then
                        e = _clause.JoinConditions("PorcSegJuros_prc")
                    Else
                        e = New JoinCondition("PorcSegJuros_prc", _ReceberRecebidaParcelas.Parameters.PorcSegJuros_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Pairs with PorcSegJuros_prc by name only; the two are stored and looked up
            ''' independently.
            ''' </summary>
            Public ReadOnly Property DataSegJuros_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataSegJuros_prc") Then
                        e = _clause.JoinConditions("DataSegJuros_prc")
                    Else
                        e = New JoinCondition("DataSegJuros_prc", _ReceberRecebidaParcelas.Parameters.DataSegJuros_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create keyed by CarenciaAtraso_prc.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CarenciaAtraso_prc") Then
                        e = _clause.JoinConditions("CarenciaAtraso_prc")
                    Else
                        e = New JoinCondition("CarenciaAtraso_prc", _ReceberRecebidaParcelas.Parameters.CarenciaAtraso_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Distinct key from CarenciaAtraso_prc even though one name is a prefix of the other;
            ''' lookup matches the whole string, so they never collide.
            ''' </summary>
            Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_prc") Then
                        e = _clause.JoinConditions("CarenciaAtrasoCorrecao_prc")
                    Else
                        e = New JoinCondition("CarenciaAtrasoCorrecao_prc", _ReceberRecebidaParcelas.Parameters.CarenciaAtrasoCorrecao_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Condition for CobrarJurosProRata_prc, created on first access.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRata_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CobrarJurosProRata_prc") Then
                        e = _clause.JoinConditions("CobrarJurosProRata_prc")
                    Else
                        e = New JoinCondition("CobrarJurosProRata_prc", _ReceberRecebidaParcelas.Parameters.CobrarJurosProRata_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Has its own key apart from CobrarJurosProRata_prc; reading one property does not
            ''' create the other's condition.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CobrarJurosProRataPrimeiroMes_prc") Then
                        e = _clause.JoinConditions("CobrarJurosProRataPrimeiroMes_prc")
                    Else
                        e = New JoinCondition("CobrarJurosProRataPrimeiroMes_prc", _ReceberRecebidaParcelas.Parameters.CobrarJurosProRataPrimeiroMes_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for StatusVenda_ven under Operand.Equal.
            ''' </summary>
            Public ReadOnly Property StatusVenda_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("StatusVenda_ven") Then
                        e = _clause.JoinConditions("StatusVenda_ven")
                    Else
                        e = New JoinCondition("StatusVenda_ven", _ReceberRecebidaParcelas.Parameters.StatusVenda_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Keyed by JurosAnual_ven; like every property here, merely reading it adds a
            ''' condition to the clause.
            ''' </summary>
            Public ReadOnly Property JurosAnual_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("JurosAnual_ven") Then
                        e = _clause.JoinConditions("JurosAnual_ven")
                    Else
                        e = New JoinCondition("JurosAnual_ven", _ReceberRecebidaParcelas.Parameters.JurosAnual_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Condition for PeriodoMesJuros_ven, stored under that name.
            ''' </summary>
            Public ReadOnly Property PeriodoMesJuros_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PeriodoMesJuros_ven") Then
                        e = _clause.JoinConditions("PeriodoMesJuros_ven")
                    Else
                        e = New JoinCondition("PeriodoMesJuros_ven", _ReceberRecebidaParcelas.Parameters.PeriodoMesJuros_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Uses the longest key in the class, and the three copies of that literal must stay
            ''' identical.
            ''' </summary>
            Public ReadOnly Property ParcelaReceberExcluidaVendaCancelada_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ParcelaReceberExcluidaVendaCancelada_prc") Then
                        e = _clause.JoinConditions("ParcelaReceberExcluidaVendaCancelada_prc")
                    Else
                        e = New JoinCondition("ParcelaReceberExcluidaVendaCancelada_prc", _ReceberRecebidaParcelas.Parameters.ParcelaReceberExcluidaVendaCancelada_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The only key here with no underscore suffix; it still follows the same lookup,
            ''' create and register steps.
            ''' </summary>
            Public ReadOnly Property VlrDistDescAntecipAVP() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("VlrDistDescAntecipAVP") Then
                        e = _clause.JoinConditions("VlrDistDescAntecipAVP")
                    Else
                        e = New JoinCondition("VlrDistDescAntecipAVP", _ReceberRecebidaParcelas.Parameters.VlrDistDescAntecipAVP, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create keyed by DataProrrogacao_Prc, with the upper-case _Prc suffix.
            ''' </summary>
            Public ReadOnly Property DataProrrogacao_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataProrrogacao_Prc") Then
                        e = _clause.JoinConditions("DataProrrogacao_Prc")
                    Else
                        e = New JoinCondition("DataProrrogacao_Prc", _ReceberRecebidaParcelas.Parameters.DataProrrogacao_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Condition for NumCtp_Prc, again with the upper-case suffix.
            ''' </summary>
            Public ReadOnly Property NumCtp_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumCtp_Prc") Then
                        e = _clause.JoinConditions("NumCtp_Prc")
                    Else
                        e = New JoinCondition("NumCtp_Prc", _ReceberRecebidaParcelas.Parameters.NumCtp_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' DataCad_Prc and DataCadastro_prc below are two separate keys and two separate
            ''' conditions.
            ''' </summary>
            Public ReadOnly Property DataCad_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_Prc") Then
                        e = _clause.JoinConditions("DataCad_Prc")
                    Else
                        e = New JoinCondition("DataCad_Prc", _ReceberRecebidaParcelas.Parameters.DataCad_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create keyed by DataIniPeriodoAluguel_Prc.
            ''' </summary>
            Public ReadOnly Property DataIniPeriodoAluguel_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataIniPeriodoAluguel_Prc") Then
                        e = _clause.JoinConditions("DataIniPeriodoAluguel_Prc")
                    Else
                        e = New JoinCondition("DataIniPeriodoAluguel_Prc", _ReceberRecebidaParcelas.Parameters.DataIniPeriodoAluguel_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Condition for FechouVenda_prc, created and registered on first read.
            ''' </summary>
            Public ReadOnly Property FechouVenda_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("FechouVenda_prc") Then
                        e = _clause.JoinConditions("FechouVenda_prc")
                    Else
                        e = New JoinCondition("FechouVenda_prc", _ReceberRecebidaParcelas.Parameters.FechouVenda_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Kept apart from DataCad_Prc; choose the property that names the intended Parameters
            ''' member.
            ''' </summary>
            Public ReadOnly Property DataCadastro_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCadastro_prc") Then
                        e = _clause.JoinConditions("DataCadastro_prc")
                    Else
                        e = New JoinCondition("DataCadastro_prc", _ReceberRecebidaParcelas.Parameters.DataCadastro_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Last getter in the series, keyed by DataVisao_prc and built the same way as the
            ''' rest.
            ''' </summary>
            Public ReadOnly Property DataVisao_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataVisao_prc") Then
                        e = _clause.JoinConditions("DataVisao_prc")
                    Else
                        e = New JoinCondition("DataVisao_prc", _ReceberRecebidaParcelas.Parameters.DataVisao_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

        End Class
    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this type out of COM exposure, even when the assembly as a whole is
    ''' COM-visible.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Adds no state of its own; all alias storage stays in ListJoinsParameter.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Shadows hides the base indexer by name, so only a reference typed as JoinsProxy returns
        ''' a JoinClause. Through a ListJoinsParameter reference the base Item runs instead.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As _ReceberRecebidaParcelas.JoinClause
            Get
                Dim e As _ReceberRecebidaParcelas.JoinClause
                ' Testing Contains first means an unknown alias gives Nothing and never reaches
                ' the base indexer, so callers must check the result for Nothing.
                If MyBase.Contains(JoinedAlias) Then
                    ' Builds a new wrapper on every access, so two reads of the same alias return
                    ' different JoinClause references around the same base entry.
                    e = New _ReceberRecebidaParcelas.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    e = Nothing
                End If
                Return e
            End Get
        End Property
    End Class
End Class
