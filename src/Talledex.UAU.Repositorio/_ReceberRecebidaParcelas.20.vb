' Gives each column of ReceberRecebidaParcelas a read-only property on the nested
' TearOffJoinParameter, and each property returns a JoinCondition held by the shared _clause
' object. Every getter first looks in _clause.JoinConditions for an entry under the column's name
' and returns it if present. Otherwise it builds a condition from the matching
' _ReceberRecebidaParcelas.Parameters entry, with the Equal operand and the table name
' "ReceberRecebidaParcelas", registers it through AddJoinCondition and returns it. Callers
' therefore set up a column's join just by reading its property, and reading it again adds
' nothing. _clause must be set before any property is read, because every getter dereferences it.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits SqlClientEntity

#Region "JoinClause"
    Partial Public Class JoinClause


#Region "TearOff's"
        Partial Public Class TearOffJoinParameter
#If False Then
            ''' <summary>
            ''' Sits inside an #If False block, so the compiler never sees this line; it records the
            ''' type of the _clause field that every property below reads and writes.
            ''' </summary>
            Private _clause As JoinParameter
#End If

            ''' <summary>
            ''' Reading ComoParc_Prc twice yields a single condition. The first read misses in
            ''' JoinConditions, then builds and registers the condition. The second read finds the
            ''' key "ComoParc_Prc" and returns that same object, so settings made through either
            ''' reference land on one entry.
            ''' </summary>
            Public ReadOnly Property ComoParc_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' The key checked here is the same literal passed as the condition's name
                    ' below. Every getter keeps the two identical, and a rename must change both
                    ' together with the Parameters member.
                    If _clause.JoinConditions.ContainsKey("ComoParc_Prc") Then
                        e = _clause.JoinConditions("ComoParc_Prc")
                    Else
                        ' Only the name and the Parameters member change from getter to getter.
                        ' The empty string, Equal, False, Nothing and "ReceberRecebidaParcelas"
                        ' arguments are the same in every property of this class.
                        e = New JoinCondition("ComoParc_Prc", _ReceberRecebidaParcelas.Parameters.ComoParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        ' Registering on _clause before returning is what lets the next read of
                        ' this property take the lookup branch instead of building again.
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Follows the same lookup-then-create path under the key "TotParc_Prc". Its condition
            ''' is a separate entry from ComoParc_Prc's, so changes made through one do not reach
            ''' the other.
            ''' </summary>
            Public ReadOnly Property TotParc_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TotParc_Prc") Then
                        e = _clause.JoinConditions("TotParc_Prc")
                    Else
                        e = New JoinCondition("TotParc_Prc", _ReceberRecebidaParcelas.Parameters.TotParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Until this getter runs, _clause holds no "ValorTaxaBol_Prc" entry, so a column whose
            ''' property is never read adds no condition.
            ''' </summary>
            Public ReadOnly Property ValorTaxaBol_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorTaxaBol_Prc") Then
                        e = _clause.JoinConditions("ValorTaxaBol_Prc")
                    Else
                        e = New JoinCondition("ValorTaxaBol_Prc", _ReceberRecebidaParcelas.Parameters.ValorTaxaBol_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Returns whatever is already stored under "JurosParc_Prc", whether this getter or
            ''' another AddJoinCondition caller put it there; only an absent key leads to
            ''' construction.
            ''' </summary>
            Public ReadOnly Property JurosParc_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("JurosParc_Prc") Then
                        e = _clause.JoinConditions("JurosParc_Prc")
                    Else
                        e = New JoinCondition("JurosParc_Prc", _ReceberRecebidaParcelas.Parameters.JurosParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Reading has a side effect: a debugger watch or logging code that evaluates
            ''' AmortParc_Prc registers its condition just as a deliberate read would.
            ''' </summary>
            Public ReadOnly Property AmortParc_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AmortParc_Prc") Then
                        e = _clause.JoinConditions("AmortParc_Prc")
                    Else
                        e = New JoinCondition("AmortParc_Prc", _ReceberRecebidaParcelas.Parameters.AmortParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' AddJoinCondition runs in the order properties are first read, not the order they are
            ''' declared. Reading GrupoIdx_Prc before ComoParc_Prc registers GrupoIdx_Prc first.
            ''' </summary>
            Public ReadOnly Property GrupoIdx_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("GrupoIdx_Prc") Then
                        e = _clause.JoinConditions("GrupoIdx_Prc")
                    Else
                        e = New JoinCondition("GrupoIdx_Prc", _ReceberRecebidaParcelas.Parameters.GrupoIdx_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The returned object is the stored one, so a caller that keeps the Data_Prc condition
            ''' and changes it later is changing the entry already held in _clause.
            ''' </summary>
            Public ReadOnly Property Data_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Data_Prc") Then
                        e = _clause.JoinConditions("Data_Prc")
                    Else
                        e = New JoinCondition("Data_Prc", _ReceberRecebidaParcelas.Parameters.Data_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The column details come from the shared Parameters.DataCad_ven entry, which is
            ''' passed through unchanged; nothing about the column is set in this getter itself.
            ''' </summary>
            Public ReadOnly Property DataCad_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_ven") Then
                        e = _clause.JoinConditions("DataCad_ven")
                    Else
                        e = New JoinCondition("DataCad_ven", _ReceberRecebidaParcelas.Parameters.DataCad_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Trace of a first read: ContainsKey("Data_ven") is False, so a condition named
            ''' "Data_ven" with the Equal operand is created, added to _clause and returned.
            ''' </summary>
            Public ReadOnly Property Data_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Data_ven") Then
                        e = _clause.JoinConditions("Data_ven")
                    Else
                        e = New JoinCondition("Data_ven", _ReceberRecebidaParcelas.Parameters.Data_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' A second read of DataCancel_ven takes the ContainsKey branch and returns the object
            ''' from the first read, so N reads still leave one entry.
            ''' </summary>
            Public ReadOnly Property DataCancel_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCancel_ven") Then
                        e = _clause.JoinConditions("DataCancel_ven")
                    Else
                        e = New JoinCondition("DataCancel_ven", _ReceberRecebidaParcelas.Parameters.DataCancel_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Nothing in this getter replaces or removes a stored "DataCessao_ven" condition;
            ''' callers can only change the object it hands back.
            ''' </summary>
            Public ReadOnly Property DataCessao_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCessao_ven") Then
                        e = _clause.JoinConditions("DataCessao_ven")
                    Else
                        e = New JoinCondition("DataCessao_ven", _ReceberRecebidaParcelas.Parameters.DataCessao_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' This getter itself never builds the DtIdxParc_Prc condition with any operand other
            ''' than Equal.
            ''' </summary>
            Public ReadOnly Property DtIdxParc_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DtIdxParc_Prc") Then
                        e = _clause.JoinConditions("DtIdxParc_Prc")
                    Else
                        e = New JoinCondition("DtIdxParc_Prc", _ReceberRecebidaParcelas.Parameters.DtIdxParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The literal, the condition name and the Parameters member all spell "DtJurParc_Prc"
            ''' identically, and a rename must change all three together.
            ''' </summary>
            Public ReadOnly Property DtJurParc_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DtJurParc_Prc") Then
                        e = _clause.JoinConditions("DtJurParc_Prc")
                    Else
                        e = New JoinCondition("DtJurParc_Prc", _ReceberRecebidaParcelas.Parameters.DtJurParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The literal matches Parameters.DataPror_prc character for character, including the
            ''' lowercase "_prc" ending, unlike most neighbours that end in "_Prc".
            ''' </summary>
            Public ReadOnly Property DataPror_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataPror_prc") Then
                        e = _clause.JoinConditions("DataPror_prc")
                    Else
                        e = New JoinCondition("DataPror_prc", _ReceberRecebidaParcelas.Parameters.DataPror_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' DtParc_Prc and Data_Prc are different keys, so reading both registers two
            ''' conditions, one for each column.
            ''' </summary>
            Public ReadOnly Property DtParc_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DtParc_Prc") Then
                        e = _clause.JoinConditions("DtParc_Prc")
                    Else
                        e = New JoinCondition("DtParc_Prc", _ReceberRecebidaParcelas.Parameters.DtParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The cache lives in _clause.JoinConditions, not in this property, so any code working
            ''' on that same clause sees the same BegEndParc_Prc condition.
            ''' </summary>
            Public ReadOnly Property BegEndParc_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("BegEndParc_Prc") Then
                        e = _clause.JoinConditions("BegEndParc_Prc")
                    Else
                        e = New JoinCondition("BegEndParc_Prc", _ReceberRecebidaParcelas.Parameters.BegEndParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Touches only the "CobrarMulta_prc" entry and leaves every other condition in _clause
            ''' as it found it.
            ''' </summary>
            Public ReadOnly Property CobrarMulta_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CobrarMulta_prc") Then
                        e = _clause.JoinConditions("CobrarMulta_prc")
                    Else
                        e = New JoinCondition("CobrarMulta_prc", _ReceberRecebidaParcelas.Parameters.CobrarMulta_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' When the key is already present, the getter does two lookups, ContainsKey and then
            ''' the indexer, and makes no write; only the miss path calls AddJoinCondition.
            ''' </summary>
            Public ReadOnly Property CobrarCorrecao_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CobrarCorrecao_prc") Then
                        e = _clause.JoinConditions("CobrarCorrecao_prc")
                    Else
                        e = New JoinCondition("CobrarCorrecao_prc", _ReceberRecebidaParcelas.Parameters.CobrarCorrecao_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' If _clause is Nothing, this getter fails with a NullReferenceException at the
            ''' ContainsKey call, before any condition is built, and so does every other getter
            ''' here.
            ''' </summary>
            Public ReadOnly Property CobrarJurosAtr_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CobrarJurosAtr_prc") Then
                        e = _clause.JoinConditions("CobrarJurosAtr_prc")
                    Else
                        e = New JoinCondition("CobrarJurosAtr_prc", _ReceberRecebidaParcelas.Parameters.CobrarJurosAtr_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The "_PrcVenda" suffix is kept verbatim in the key, the condition name and the
            ''' Parameters member, while the table name argument stays "ReceberRecebidaParcelas".
            ''' </summary>
            Public ReadOnly Property ValPrincipalReal_PrcVenda() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValPrincipalReal_PrcVenda") Then
                        e = _clause.JoinConditions("ValPrincipalReal_PrcVenda")
                    Else
                        e = New JoinCondition("ValPrincipalReal_PrcVenda", _ReceberRecebidaParcelas.Parameters.ValPrincipalReal_PrcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Related to ValPrincipalReal_PrcVenda only by naming: each getter manages its own
            ''' key, and reading one never creates the other.
            ''' </summary>
            Public ReadOnly Property ValJurosReal_PrcVenda() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValJurosReal_PrcVenda") Then
                        e = _clause.JoinConditions("ValJurosReal_PrcVenda")
                    Else
                        e = New JoinCondition("ValJurosReal_PrcVenda", _ReceberRecebidaParcelas.Parameters.ValJurosReal_PrcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The caller gets the same kind of result whether the condition was just created or
            ''' was already stored, and cannot tell from it which path ran.
            ''' </summary>
            Public ReadOnly Property Cliente_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Cliente_Prc") Then
                        e = _clause.JoinConditions("Cliente_Prc")
                    Else
                        e = New JoinCondition("Cliente_Prc", _ReceberRecebidaParcelas.Parameters.Cliente_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The key differs from Cliente_Prc's, so setting up a join on this column adds a
            ''' second entry rather than altering the Cliente_Prc one.
            ''' </summary>
            Public ReadOnly Property NomeCliente_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NomeCliente_ven") Then
                        e = _clause.JoinConditions("NomeCliente_ven")
                    Else
                        e = New JoinCondition("NomeCliente_ven", _ReceberRecebidaParcelas.Parameters.NomeCliente_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' To add a getter for another column, copy this block and change the key, the
            ''' condition name and the Parameters member; the other five arguments stay as written.
            ''' </summary>
            Public ReadOnly Property Calculado_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Calculado_ven") Then
                        e = _clause.JoinConditions("Calculado_ven")
                    Else
                        e = New JoinCondition("Calculado_ven", _ReceberRecebidaParcelas.Parameters.Calculado_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The upper-case prefix is part of the key: "TIPO_ven" is looked up and stored exactly
            ''' as spelled, matching Parameters.TIPO_ven.
            ''' </summary>
            Public ReadOnly Property TIPO_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TIPO_ven") Then
                        e = _clause.JoinConditions("TIPO_ven")
                    Else
                        e = New JoinCondition("TIPO_ven", _ReceberRecebidaParcelas.Parameters.TIPO_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Cap_Prc heads a run of "Cap" properties that each hold a separate key; reading it
            ''' adds only its own entry, none of the related ones below.
            ''' </summary>
            Public ReadOnly Property Cap_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Cap_Prc") Then
                        e = _clause.JoinConditions("Cap_Prc")
                    Else
                        e = New JoinCondition("Cap_Prc", _ReceberRecebidaParcelas.Parameters.Cap_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Reuse matters when a caller configures the condition in several steps: every read of
            ''' CapCorrecaoAtr_Prc reaches the same object, so earlier steps are kept.
            ''' </summary>
            Public ReadOnly Property CapCorrecaoAtr_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapCorrecaoAtr_Prc") Then
                        e = _clause.JoinConditions("CapCorrecaoAtr_Prc")
                    Else
                        e = New JoinCondition("CapCorrecaoAtr_Prc", _ReceberRecebidaParcelas.Parameters.CapCorrecaoAtr_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Trace: with no entries in JoinConditions, reading CapJuros_Prc leaves one entry
            ''' keyed "CapJuros_Prc"; reading it again still leaves one.
            ''' </summary>
            Public ReadOnly Property CapJuros_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapJuros_Prc") Then
                        e = _clause.JoinConditions("CapJuros_Prc")
                    Else
                        e = New JoinCondition("CapJuros_Prc", _ReceberRecebidaParcelas.Parameters.CapJuros_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Not the same column as CapCorrecaoAtr_Prc: the keys differ, so each gets its own
            ''' condition.
            ''' </summary>
            Public ReadOnly Property CapCorrecao_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapCorrecao_Prc") Then
                        e = _clause.JoinConditions("CapCorrecao_Prc")
                    Else
                        e = New JoinCondition("CapCorrecao_Prc", _ReceberRecebidaParcelas.Parameters.CapCorrecao_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The getter never inspects the returned condition, so whatever state an earlier
            ''' caller left on the "CapMulta_Prc" entry comes back unchanged.
            ''' </summary>
            Public ReadOnly Property CapMulta_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapMulta_Prc") Then
                        e = _clause.JoinConditions("CapMulta_Prc")
                    Else
                        e = New JoinCondition("CapMulta_Prc", _ReceberRecebidaParcelas.Parameters.CapMulta_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Separate from CapJuros_Prc and CobrarJurosAtr_prc: each has its own key, so reading
            ''' all three yields three entries.
            ''' </summary>
            Public ReadOnly Property CapJurosAtr_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapJurosAtr_Prc") Then
                        e = _clause.JoinConditions("CapJurosAtr_Prc")
                    Else
                        e = New JoinCondition("CapJurosAtr_Prc", _ReceberRecebidaParcelas.Parameters.CapJurosAtr_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The result depends only on whether "CapAcrescimo_Prc" is already in
            ''' _clause.JoinConditions, since the property takes no argument.
            ''' </summary>
            Public ReadOnly Property CapAcrescimo_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapAcrescimo_Prc") Then
                        e = _clause.JoinConditions("CapAcrescimo_Prc")
                    Else
                        e = New JoinCondition("CapAcrescimo_Prc", _ReceberRecebidaParcelas.Parameters.CapAcrescimo_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Because registering happens inside the getter, reading this property adds a
            ''' CapDesconto_Prc condition even when the caller only wanted to know whether one
            ''' exists; querying _clause.JoinConditions directly does not add one.
            ''' </summary>
            Public ReadOnly Property CapDesconto_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapDesconto_Prc") Then
                        e = _clause.JoinConditions("CapDesconto_Prc")
                    Else
                        e = New JoinCondition("CapDesconto_Prc", _ReceberRecebidaParcelas.Parameters.CapDesconto_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Uses Parameters.CapDescontoAntec_Prc, not CapDesconto_Prc; the longer name has its
            ''' own key and its own parameter.
            ''' </summary>
            Public ReadOnly Property CapDescontoAntec_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapDescontoAntec_Prc") Then
                        e = _clause.JoinConditions("CapDescontoAntec_Prc")
                    Else
                        e = New JoinCondition("CapDescontoAntec_Prc", _ReceberRecebidaParcelas.Parameters.CapDescontoAntec_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Ends in lowercase "_prc" while ValorTaxaBol_Prc ends in "_Prc"; each spelling is
            ''' used exactly as its Parameters member has it.
            ''' </summary>
            Public ReadOnly Property CapTaxaBol_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapTaxaBol_prc") Then
                        e = _clause.JoinConditions("CapTaxaBol_prc")
                    Else
                        e = New JoinCondition("CapTaxaBol_prc", _ReceberRecebidaParcelas.Parameters.CapTaxaBol_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The entry is created on the first read with the Equal operand and the
            ''' "ReceberRecebidaParcelas" table name, and returned as stored on later reads.
            ''' </summary>
            Public ReadOnly Property CapDescontoCusta_prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapDescontoCusta_prc") Then
                        e = _clause.JoinConditions("CapDescontoCusta_prc")
                    Else
                        e = New JoinCondition("CapDescontoCusta_prc", _ReceberRecebidaParcelas.Parameters.CapDescontoCusta_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The capital "_Ven" here differs from the "_ven" ending of Data_ven and others; the
            ''' key follows this property's own spelling.
            ''' </summary>
            Public ReadOnly Property ObraFiscal_Ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ObraFiscal_Ven") Then
                        e = _clause.JoinConditions("ObraFiscal_Ven")
                    Else
                        e = New JoinCondition("ObraFiscal_Ven", _ReceberRecebidaParcelas.Parameters.ObraFiscal_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Reading ValorTot_Ven inside a loop adds to the clause only once: after the first
            ''' pass every read takes the lookup branch.
            ''' </summary>
            Public ReadOnly Property ValorTot_Ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorTot_Ven") Then
                        e = _clause.JoinConditions("ValorTot_Ven")
                    Else
                        e = New JoinCondition("ValorTot_Ven", _ReceberRecebidaParcelas.Parameters.ValorTot_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' On the create path the result is the object just constructed and registered, so that
            ''' path never returns Nothing.
            ''' </summary>
            Public ReadOnly Property VlrVendLiq_Ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("VlrVendLiq_Ven") Then
                        e = _clause.JoinConditions("VlrVendLiq_Ven")
                    Else
                        e = New JoinCondition("VlrVendLiq_Ven", _ReceberRecebidaParcelas.Parameters.VlrVendLiq_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The "_Venda" suffix is written out in full in the key, the condition name and
            ''' Parameters.ValorDeposito_Venda, unlike the short "_ven" endings elsewhere.
            ''' </summary>
            Public ReadOnly Property ValorDeposito_Venda() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorDeposito_Venda") Then
                        e = _clause.JoinConditions("ValorDeposito_Venda")
                    Else
                        e = New JoinCondition("ValorDeposito_Venda", _ReceberRecebidaParcelas.Parameters.ValorDeposito_Venda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The key is a string literal, not derived from the property name, so renaming the
            ''' property alone would leave "AntecipaJurosLinear_ven" as the stored key.
            ''' </summary>
            Public ReadOnly Property AntecipaJurosLinear_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AntecipaJurosLinear_ven") Then
                        e = _clause.JoinConditions("AntecipaJurosLinear_ven")
                    Else
                        e = New JoinCondition("AntecipaJurosLinear_ven", _ReceberRecebidaParcelas.Parameters.AntecipaJurosLinear_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The new condition carries whatever Parameters.PeriodoMesReajuste_ven describes,
            ''' because the getter passes that entry through without changing it.
            ''' </summary>
            Public ReadOnly Property PeriodoMesReajuste_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PeriodoMesReajuste_ven") Then
                        e = _clause.JoinConditions("PeriodoMesReajuste_ven")
                    Else
                        e = New JoinCondition("PeriodoMesReajuste_ven", _ReceberRecebidaParcelas.Parameters.PeriodoMesReajuste_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' On a miss, the only effect on _clause is one AddJoinCondition call; on a hit,
            ''' nothing in _clause changes.
            ''' </summary>
            Public ReadOnly Property ZerarCorrecaoNegativa_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ZerarCorrecaoNegativa_ven") Then
                        e = _clause.JoinConditions("ZerarCorrecaoNegativa_ven")
                    Else
                        e = New JoinCondition("ZerarCorrecaoNegativa_ven", _ReceberRecebidaParcelas.Parameters.ZerarCorrecaoNegativa_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Callers reading JuroAtrasoMensal_ven through the same _clause receive the same
            ''' object, so a setting one of them applies is visible to the others.
            ''' </summary>
            Public ReadOnly Property JuroAtrasoMensal_ven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("JuroAtrasoMensal_ven") Then
                        e = _clause.JoinConditions("JuroAtrasoMensal_ven")
                    Else
                        e = New JoinCondition("JuroAtrasoMensal_ven", _ReceberRecebidaParcelas.Parameters.JuroAtrasoMensal_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Follows the same create-once rule: a clause holding 3 entries goes to 4 on the first
            ''' read of CapRepasse_Prc and stays at 4 on later reads.
            ''' </summary>
            Public ReadOnly Property CapRepasse_Prc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapRepasse_Prc") Then
                        e = _clause.JoinConditions("CapRepasse_Prc")
                    Else
                        e = New JoinCondition("CapRepasse_Prc", _ReceberRecebidaParcelas.Parameters.CapRepasse_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

        End Class

#End Region

    End Class
#End Region

End Class
