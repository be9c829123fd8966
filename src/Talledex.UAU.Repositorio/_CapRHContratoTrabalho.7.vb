' Supplies, for a join on the CapRHContratoTrabalho table, one read-only property per column that
' yields a JoinCondition, plus a proxy that returns join clauses by alias. Every getter in the
' nested TearOffJoinParameter follows the same create-or-reuse path. It checks the JoinConditions
' dictionary of the _clause the getters share. When the key is absent, it builds an equality
' condition for that column from the Parameters member of the same name and registers it through
' AddJoinCondition; otherwise it returns the stored one. JoinsProxy sits on a ListJoinsParameter
' and, for a known alias, wraps the stored entry in a new JoinClause, returning Nothing for an
' unknown alias.
Imports System.Data.OleDb
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _CapRHContratoTrabalho
    Inherits SqlClientEntity

#Region "Classes Auxiliares"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.IndAdmissao_CapRhCT
            ''' </summary>
            Public ReadOnly Property IndAdmissao_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Both branches below assign this variable, so its Nothing start value only
                    ' matters if the dictionary itself holds Nothing under the key.
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' Checking the key first keeps the getter idempotent: reading
                    ' IndAdmissao_CapRhCT any number of times on one clause leaves a single entry
                    ' for that name instead of attempting a second registration.
                    If Not _clause.JoinConditions.ContainsKey("IndAdmissao_CapRhCT") Then
                        ' The literal key doubles as the condition's name; the column comes from
                        ' Parameters.IndAdmissao_CapRhCT, the comparison starts as Operand.Equal
                        ' and the table name is passed as a fixed literal.
                        where = New Talledex.UAU.DAL.JoinCondition("IndAdmissao_CapRhCT", Parameters.IndAdmissao_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        ' Registration happens on the first read itself, so merely touching the
                        ' property puts the condition into _clause.JoinConditions, whether or not
                        ' the caller goes on to use the returned object.
                        _clause.AddJoinCondition(where)
                    Else
                        ' Later reads hand back the stored instance, which relies on
                        ' AddJoinCondition filing the condition under this same key string;
                        ' whatever a caller set on it before is what comes back.
                        where = _clause.JoinConditions("IndAdmissao_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.NatAtividade_CapRhCT
            ''' </summary>
            Public ReadOnly Property NatAtividade_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' The key is matched as an exact string, so the three copies of
                    ' "NatAtividade_CapRhCT" in this getter must stay identical; if the checked
                    ' key and the stored key drifted apart, every read would miss and try to add
                    ' the condition again.
                    If Not _clause.JoinConditions.ContainsKey("NatAtividade_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("NatAtividade_CapRhCT", Parameters.NatAtividade_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("NatAtividade_CapRhCT")
                    End If

                    ' Returns the condition held by the clause for this key, whichever branch ran.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.DtTerminoContrato_CapRhCT
            ''' </summary>
            Public ReadOnly Property DtTerminoContrato_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' Worked trace: on a fresh clause the first read of DtTerminoContrato_CapRhCT
                    ' finds no key and goes to the creation branch; a second read finds the key
                    ' and takes the Else branch, so the dictionary still holds exactly one entry
                    ' for this name.
                    If Not _clause.JoinConditions.ContainsKey("DtTerminoContrato_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("DtTerminoContrato_CapRhCT", Parameters.DtTerminoContrato_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("DtTerminoContrato_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.TrabTemporario_CapRhCT
            ''' </summary>
            Public ReadOnly Property TrabTemporario_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("TrabTemporario_CapRhCT") Then
                        ' Every getter in this class builds its condition with Operand.Equal, the
                        ' empty string, False and Nothing in the same positions; only the key and
                        ' the Parameters member differ from one getter to the next.
                        where = New Talledex.UAU.DAL.JoinCondition("TrabTemporario_CapRhCT", Parameters.TrabTemporario_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("TrabTemporario_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.MotivoContratacao_CapRhCT
            ''' </summary>
            Public ReadOnly Property MotivoContratacao_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("MotivoContratacao_CapRhCT") Then
                        ' Parameters.MotivoContratacao_CapRhCT is read only when the key is
                        ' absent, so on later reads the stored condition keeps whatever parameter
                        ' object it was built with.
                        where = New Talledex.UAU.DAL.JoinCondition("MotivoContratacao_CapRhCT", Parameters.MotivoContratacao_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("MotivoContratacao_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.CpfSubstituido_CapRhCT
            ''' </summary>
            Public ReadOnly Property CpfSubstituido_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' Adding without this test would hand AddJoinCondition a second condition for
                    ' a name the clause already has; the test routes such reads to the lookup
                    ' instead.
                    If Not _clause.JoinConditions.ContainsKey("CpfSubstituido_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("CpfSubstituido_CapRhCT", Parameters.CpfSubstituido_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("CpfSubstituido_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.UsrAlt_CapRhCT
            ''' </summary>
            Public ReadOnly Property UsrAlt_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("UsrAlt_CapRhCT") Then
                        ' The last argument is the fixed literal "CapRHContratoTrabalho", not a
                        ' value taken from the clause, so the table name on the condition does not
                        ' vary with how this TearOffJoinParameter was reached.
                        where = New Talledex.UAU.DAL.JoinCondition("UsrAlt_CapRhCT", Parameters.UsrAlt_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("UsrAlt_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.DataAlt_CapRhCT
            ''' </summary>
            Public ReadOnly Property DataAlt_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("DataAlt_CapRhCT") Then
                        ' Creation and registration happen together, so the dictionary never lacks
                        ' a condition that this getter has already returned.
                        where = New Talledex.UAU.DAL.JoinCondition("DataAlt_CapRhCT", Parameters.DataAlt_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("DataAlt_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.TipoRegPrev_CapRhCT
            ''' </summary>
            Public ReadOnly Property TipoRegPrev_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' TipoRegPrev_CapRhCT and TipoRegTrab_CapRhCT below use different keys, so
                    ' each keeps its own entry in the same dictionary and one never returns the
                    ' other's condition.
                    If Not _clause.JoinConditions.ContainsKey("TipoRegPrev_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("TipoRegPrev_CapRhCT", Parameters.TipoRegPrev_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("TipoRegPrev_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.TipoRegTrab_CapRhCT
            ''' </summary>
            Public ReadOnly Property TipoRegTrab_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("TipoRegTrab_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("TipoRegTrab_CapRhCT", Parameters.TipoRegTrab_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("TipoRegTrab_CapRhCT")
                    End If

                    ' With the key present, the result is the condition from the earlier read, not
                    ' one rebuilt from the current Parameters.TipoRegTrab_CapRhCT.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.CotaDeficiencia_CapRhCT
            ''' </summary>
            Public ReadOnly Property CotaDeficiencia_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' When adding a column, copy this whole block and replace every occurrence of
                    ' the name, the three literals and the Parameters member; leaving one behind
                    ' binds the key to the wrong column.
                    If Not _clause.JoinConditions.ContainsKey("CotaDeficiencia_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("CotaDeficiencia_CapRhCT", Parameters.CotaDeficiencia_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("CotaDeficiencia_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.JustificativaContratacao_CapRhCT
            ''' </summary>
            Public ReadOnly Property JustificativaContratacao_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("JustificativaContratacao_CapRhCT") Then
                        ' The Parameters member supplies the column, while the literal passed
                        ' first is the name the clause will store the condition under and find it
                        ' by.
                        where = New Talledex.UAU.DAL.JoinCondition("JustificativaContratacao_CapRhCT", Parameters.JustificativaContratacao_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("JustificativaContratacao_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.DescSalarioVariavel_CapRhCT
            ''' </summary>
            Public ReadOnly Property DescSalarioVariavel_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("DescSalarioVariavel_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("DescSalarioVariavel_CapRhCT", Parameters.DescSalarioVariavel_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        ' This branch indexes JoinConditions with the key that ContainsKey has
                        ' just confirmed, so it reads the entry registered by an earlier call
                        ' rather than creating one.
                        where = _clause.JoinConditions("DescSalarioVariavel_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.EmpEduc_CapRhCT
            ''' </summary>
            Public ReadOnly Property EmpEduc_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' Apart from reading Parameters, this getter changes nothing but _clause, and
                    ' only by adding one condition under "EmpEduc_CapRhCT" when that key is
                    ' missing.
                    If Not _clause.JoinConditions.ContainsKey("EmpEduc_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("EmpEduc_CapRhCT", Parameters.EmpEduc_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("EmpEduc_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.NumEntEduc_CapRhCT
            ''' </summary>
            Public ReadOnly Property NumEntEduc_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("NumEntEduc_CapRhCT") Then
                        ' Example: if another getter already registered "EmpEduc_CapRhCT", the
                        ' test here still fails for "NumEntEduc_CapRhCT", so a new condition is
                        ' created for this column alone.
                        where = New Talledex.UAU.DAL.JoinCondition("NumEntEduc_CapRhCT", Parameters.NumEntEduc_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("NumEntEduc_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.MtvDesligTSV_CapRhCT
            ''' </summary>
            Public ReadOnly Property MtvDesligTSV_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("MtvDesligTSV_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("MtvDesligTSV_CapRhCT", Parameters.MtvDesligTSV_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        ' AddJoinCondition is called at most once per key through this getter,
                        ' because after the first call the ContainsKey test routes later reads to
                        ' the Else branch.
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("MtvDesligTSV_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.ClauAsseg_CapRhCT
            ''' </summary>
            Public ReadOnly Property ClauAsseg_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("ClauAsseg_CapRhCT") Then
                        ' Built with the same fixed arguments as its siblings, so how
                        ' ClauAsseg_CapRhCT differs from them comes from
                        ' Parameters.ClauAsseg_CapRhCT alone.
                        where = New Talledex.UAU.DAL.JoinCondition("ClauAsseg_CapRhCT", Parameters.ClauAsseg_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("ClauAsseg_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.TmpParc_CapRhCT
            ''' </summary>
            Public ReadOnly Property TmpParc_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("TmpParc_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("TmpParc_CapRhCT", Parameters.TmpParc_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        ' Reached on every read after the first; the result reflects the current
                        ' state of the stored condition, not a fresh default.
                        where = _clause.JoinConditions("TmpParc_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.JustificativaProrrogacao_CapRhCT
            ''' </summary>
            Public ReadOnly Property JustificativaProrrogacao_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("JustificativaProrrogacao_CapRhCT") Then
                        ' Creation depends only on the key being absent, so if this entry were
                        ' taken out of _clause, the next read would build and register a new
                        ' default condition.
                        where = New Talledex.UAU.DAL.JoinCondition("JustificativaProrrogacao_CapRhCT", Parameters.JustificativaProrrogacao_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("JustificativaProrrogacao_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.ObjetoDeterminante_CapRhCT
            ''' </summary>
            Public ReadOnly Property ObjetoDeterminante_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' The condition is added before being returned, so code that walks
                    ' _clause.JoinConditions after this read already finds it there.
                    If Not _clause.JoinConditions.ContainsKey("ObjetoDeterminante_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("ObjetoDeterminante_CapRhCT", Parameters.ObjetoDeterminante_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("ObjetoDeterminante_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.NrProcTrab_CapRhCT
            ''' </summary>
            Public ReadOnly Property NrProcTrab_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' The getter takes no arguments, so the only thing deciding between building
                    ' and reusing is whether "NrProcTrab_CapRhCT" is already a key.
                    If Not _clause.JoinConditions.ContainsKey("NrProcTrab_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("NrProcTrab_CapRhCT", Parameters.NrProcTrab_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("NrProcTrab_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.MatriculaTSVE_CapRhCT
            ''' </summary>
            Public ReadOnly Property MatriculaTSVE_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("MatriculaTSVE_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("MatriculaTSVE_CapRhCT", Parameters.MatriculaTSVE_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("MatriculaTSVE_CapRhCT")
                    End If

                    ' Same contract as the other getters: the result is the condition registered
                    ' under "MatriculaTSVE_CapRhCT" in _clause.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.CodPesEntQualificadora_CapRhCT
            ''' </summary>
            Public ReadOnly Property CodPesEntQualificadora_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("CodPesEntQualificadora_CapRhCT") Then
                        ' CodPesEntQualificadora_CapRhCT and CodPesEstAtivPratica_CapRhCT share a
                        ' prefix but are separate keys, so each read registers or finds only its
                        ' own condition.
                        where = New Talledex.UAU.DAL.JoinCondition("CodPesEntQualificadora_CapRhCT", Parameters.CodPesEntQualificadora_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("CodPesEntQualificadora_CapRhCT")
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Define a clausula JOIN para o parâmetro CapRHContratoTrabalho.CodPesEstAtivPratica_CapRhCT
            ''' </summary>
            Public ReadOnly Property CodPesEstAtivPratica_CapRhCT() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("CodPesEstAtivPratica_CapRhCT") Then
                        where = New Talledex.UAU.DAL.JoinCondition("CodPesEstAtivPratica_CapRhCT", Parameters.CodPesEstAtivPratica_CapRhCT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions("CodPesEstAtivPratica_CapRhCT")
                    End If

                    ' Any new column added to this class needs its own block with this same
                    ' create-or-reuse shape, so that repeated reads stay idempotent.
                    Return where
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' Utilizada nas cláusulas JOIN com a função JoinParameter, para auxiliar na construção de cláusulas compostas.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' The constructor does no work of its own; by the language rules it implicitly calls the
        ''' parameterless constructor of ListJoinsParameter, which does the base setup.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Retorna uma instância de ItemsParameter, para a cláusula JoinedAlias no mesmo level do método. As cláusulas posteriores
        ''' serão concatenadas com um AND com a anterior, garantindo que a seleção da tabela em JOIN pertença ao cliente ou grupo
        ''' esperado.
        ''' </summary>
        ''' <returns></returns>
        Public Overloads Default ReadOnly Property Item(JoinedAlias As String) As _CapRHContratoTrabalho.JoinClause
            Get
                ' An unknown alias yields Nothing instead of reaching MyBase.Item, so callers must
                ' test the result before using it. A known alias gets a new JoinClause wrapped
                ' around the stored entry on every read: reading proxy("A") twice gives two
                ' wrapper objects over the same entry. Being declared Default, this property is
                ' what proxy(alias) syntax calls.
                Return If(MyBase.Contains(JoinedAlias), New _CapRHContratoTrabalho.JoinClause(MyBase.Item(JoinedAlias)), Nothing)
            End Get
        End Property

    End Class
#End Region

End Class
