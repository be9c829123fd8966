' Exposes one read-only property per Obras column that hands a caller the join condition for that
' column inside the enclosing join clause, creating it on first use. Every getter follows the same
' check-then-create path. It looks the column name up in the clause's JoinConditions and returns
' the stored condition if present. Otherwise it builds a JoinCondition bound to the matching
' Parameters entry, with the Equal operand and the table name "Obras", registers it through
' AddJoinCondition and returns it. The properties keep no state of their own: all of it lives in
' the shared _clause, so reading any property can change that clause.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Partial Public MustInherit Class _Obras
    Inherits SqlClientEntity
#Region "Where Clause"
    Partial Public Class JoinClause

#Region "TearOff's"
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Reading this property has an effect: the first read appends a new condition to
            ''' _clause, so even a read made only to inspect the value leaves an EmpFatura_obr
            ''' condition in the join clause. Later reads return that condition instead of building
            ''' another, provided AddJoinCondition files it under the same name that ContainsKey
            ''' checks.
            ''' </summary>
            Public ReadOnly Property EmpFatura_obr() As JoinCondition
                Get
                    ' The lookup uses the literal column name, which is why the same string
                    ' appears three times in this getter. If the text checked here differed from
                    ' the name given to the constructor below, this check would never succeed and
                    ' every read would add one more condition.
                    If Me._clause.JoinConditions.ContainsKey("EmpFatura_obr") Then
                        ' Returning the stored instance means that settings a caller applied
                        ' through an earlier reference are what later reads see, since both reads
                        ' hand out the same object rather than a fresh one.
                        Return Me._clause.JoinConditions("EmpFatura_obr")
                    Else
                        ' Apart from the column name and the Parameters member, the arguments are
                        ' the same fixed values in every getter of this class: an empty string,
                        ' the Equal operand, False, Nothing and the table name "Obras". A
                        ' different comparison for one column means changing this call for that
                        ' column only.
                        Dim where As JoinCondition = New JoinCondition("EmpFatura_obr", Parameters.EmpFatura_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        ' Registration comes before the return so that the clause already holds
                        ' the condition when the caller starts using it. It also means the next
                        ' read of this property takes the ContainsKey branch instead of creating a
                        ' second condition for the same column.
                        Me._clause.AddJoinCondition(where)
                        ' The caller gets the exact object now held by the clause, so further
                        ' setup through this reference reaches the clause without any extra call.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace for this column: with no entries in JoinConditions, the first read finds no
            ''' CodObrNet_obr key, builds one condition, adds it and returns it, leaving one entry.
            ''' A second read finds the key and returns that entry, so the count stays at one
            ''' however often the property is read.
            ''' </summary>
            Public ReadOnly Property CodObrNet_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodObrNet_obr") Then
                        Return Me._clause.JoinConditions("CodObrNet_obr")
                    Else
                        ' The key string and Parameters.CodObrNet_obr must name the same column.
                        ' Pairing this name with another column's parameter would attach that
                        ' other parameter under this key.
                        Dim where As JoinCondition = New JoinCondition("CodObrNet_obr", Parameters.CodObrNet_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' When a column is added or renamed, four spellings in a getter like this one must
            ''' agree: the ContainsKey argument, the indexer key, the first constructor argument and
            ''' the Parameters member.
            ''' </summary>
            Public ReadOnly Property CodCentroCustoNet_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodCentroCustoNet_obr") Then
                        Return Me._clause.JoinConditions("CodCentroCustoNet_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodCentroCustoNet_obr", Parameters.CodCentroCustoNet_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Each property owns exactly one key, so CodEnderEntregaNet_obr and its neighbours
            ''' keep separate, independent conditions even though their getters are textually alike.
            ''' </summary>
            Public ReadOnly Property CodEnderEntregaNet_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodEnderEntregaNet_obr") Then
                        Return Me._clause.JoinConditions("CodEnderEntregaNet_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodEnderEntregaNet_obr", Parameters.CodEnderEntregaNet_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Entries enter the clause in the order in which callers first read these properties,
            ''' not in their order of declaration in this class, because nothing is added until a
            ''' getter runs.
            ''' </summary>
            Public ReadOnly Property CodRegiaoNet_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodRegiaoNet_obr") Then
                        Return Me._clause.JoinConditions("CodRegiaoNet_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodRegiaoNet_obr", Parameters.CodRegiaoNet_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' DataCad_obr gets the same Equal operand as every other column here. The getter does
            ''' not pick a comparison from the column's type, so no other kind of comparison is set
            ''' up in this class.
            ''' </summary>
            Public ReadOnly Property DataCad_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataCad_obr") Then
                        Return Me._clause.JoinConditions("DataCad_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataCad_obr", Parameters.DataCad_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading UsrCad_obr twice in a row, say once to check it and once to use it, still
            ''' yields a single condition, because the second read takes the ContainsKey branch.
            ''' </summary>
            Public ReadOnly Property UsrCad_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_obr") Then
                        Return Me._clause.JoinConditions("UsrCad_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UsrCad_obr", Parameters.UsrCad_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAlt_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_obr") Then
                        ' The indexer is reached only after ContainsKey reported the key present,
                        ' so this branch never relies on how the indexer behaves for a missing
                        ' key.
                        Return Me._clause.JoinConditions("DataAlt_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataAlt_obr", Parameters.DataAlt_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrAlt_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_obr") Then
                        Return Me._clause.JoinConditions("UsrAlt_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UsrAlt_obr", Parameters.UsrAlt_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Nothing in this getter depends on another property, so Anexos_obr can be read alone,
            ''' before or after any other column, with the same result.
            ''' </summary>
            Public ReadOnly Property Anexos_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Anexos_obr") Then
                        Return Me._clause.JoinConditions("Anexos_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Anexos_obr", Parameters.Anexos_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading CarenciaAtraso_obr yields a JoinCondition, not the column's value. The value
            ''' side comes from Parameters.CarenciaAtraso_obr, which is passed to the constructor
            ''' when the condition is first built.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CarenciaAtraso_obr") Then
                        Return Me._clause.JoinConditions("CarenciaAtraso_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CarenciaAtraso_obr", Parameters.CarenciaAtraso_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Multa_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Multa_obr") Then
                        Return Me._clause.JoinConditions("Multa_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Multa_obr", Parameters.Multa_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Juros_obr and JurosContrato_obr are separate keys, so each gets its own condition,
            ''' and reading one neither creates nor returns the other's.
            ''' </summary>
            Public ReadOnly Property Juros_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Juros_obr") Then
                        Return Me._clause.JoinConditions("Juros_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Juros_obr", Parameters.Juros_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property JurosContrato_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("JurosContrato_obr") Then
                        Return Me._clause.JoinConditions("JurosContrato_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("JurosContrato_obr", Parameters.JurosContrato_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CorrecaoAtr_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CorrecaoAtr_obr") Then
                        Return Me._clause.JoinConditions("CorrecaoAtr_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CorrecaoAtr_obr", Parameters.CorrecaoAtr_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This name ends in _Obr with a capital O, unlike most columns here. The key text, the
            ''' constructor name and the Parameters member all use that same spelling, and keeping
            ''' them identical is what lets the lookup and the stored name agree.
            ''' </summary>
            Public ReadOnly Property TipoUtilFis_Obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoUtilFis_Obr") Then
                        Return Me._clause.JoinConditions("TipoUtilFis_Obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoUtilFis_Obr", Parameters.TipoUtilFis_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoUtilFin_Obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoUtilFin_Obr") Then
                        Return Me._clause.JoinConditions("TipoUtilFin_Obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoUtilFin_Obr", Parameters.TipoUtilFin_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property FoneEntr_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("FoneEntr_obr") Then
                        Return Me._clause.JoinConditions("FoneEntr_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("FoneEntr_obr", Parameters.FoneEntr_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' FaxEntr_obr sits beside FoneEntr_obr with identical arguments apart from its name
            ''' and parameter, so both can be present in the same clause at once.
            ''' </summary>
            Public ReadOnly Property FaxEntr_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("FaxEntr_obr") Then
                        Return Me._clause.JoinConditions("FaxEntr_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("FaxEntr_obr", Parameters.FaxEntr_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property MesReplanejar_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("MesReplanejar_obr") Then
                        Return Me._clause.JoinConditions("MesReplanejar_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("MesReplanejar_obr", Parameters.MesReplanejar_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ContaPlc_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ContaPlc_obr") Then
                        Return Me._clause.JoinConditions("ContaPlc_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ContaPlc_obr", Parameters.ContaPlc_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ContaBanco_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ContaBanco_obr") Then
                        Return Me._clause.JoinConditions("ContaBanco_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ContaBanco_obr", Parameters.ContaBanco_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumeroBanco_obr") Then
                        Return Me._clause.JoinConditions("NumeroBanco_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumeroBanco_obr", Parameters.NumeroBanco_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Carteira_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Carteira_obr") Then
                        Return Me._clause.JoinConditions("Carteira_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Carteira_obr", Parameters.Carteira_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property LotacaoFolha_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("LotacaoFolha_obr") Then
                        Return Me._clause.JoinConditions("LotacaoFolha_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("LotacaoFolha_obr", Parameters.LotacaoFolha_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key is passed verbatim, upper-case letters included, to both ContainsKey and the
            ''' constructor, so no case conversion happens between lookup and creation in this
            ''' getter.
            ''' </summary>
            Public ReadOnly Property CEI_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CEI_obr") Then
                        Return Me._clause.JoinConditions("CEI_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CEI_obr", Parameters.CEI_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumCid_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumCid_obr") Then
                        Return Me._clause.JoinConditions("NumCid_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumCid_obr", Parameters.NumCid_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumCidEntr_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumCidEntr_obr") Then
                        Return Me._clause.JoinConditions("NumCidEntr_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumCidEntr_obr", Parameters.NumCidEntr_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcTolEntrega_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcTolEntrega_obr") Then
                        Return Me._clause.JoinConditions("PorcTolEntrega_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcTolEntrega_obr", Parameters.PorcTolEntrega_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ContaBanco_obr, ContaBancoPg_obr and ContaBancoAdm_obr share a prefix but are three
            ''' separate keys, each with its own Parameters member and its own condition.
            ''' </summary>
            Public ReadOnly Property ContaBancoPg_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ContaBancoPg_obr") Then
                        Return Me._clause.JoinConditions("ContaBancoPg_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ContaBancoPg_obr", Parameters.ContaBancoPg_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumeroBancoPg_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumeroBancoPg_obr") Then
                        Return Me._clause.JoinConditions("NumeroBancoPg_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumeroBancoPg_obr", Parameters.NumeroBancoPg_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Empresa_obr does not reuse the EmpFatura_obr condition or any other: each getter
            ''' consults only its own key.
            ''' </summary>
            Public ReadOnly Property Empresa_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Empresa_obr") Then
                        Return Me._clause.JoinConditions("Empresa_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Empresa_obr", Parameters.Empresa_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumeroBancoAdm_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumeroBancoAdm_obr") Then
                        Return Me._clause.JoinConditions("NumeroBancoAdm_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumeroBancoAdm_obr", Parameters.NumeroBancoAdm_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ContaBancoAdm_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ContaBancoAdm_obr") Then
                        Return Me._clause.JoinConditions("ContaBancoAdm_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ContaBancoAdm_obr", Parameters.ContaBancoAdm_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CarteiraAdm_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CarteiraAdm_obr") Then
                        Return Me._clause.JoinConditions("CarteiraAdm_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CarteiraAdm_obr", Parameters.CarteiraAdm_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValidaFeriado_Obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValidaFeriado_Obr") Then
                        Return Me._clause.JoinConditions("ValidaFeriado_Obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValidaFeriado_Obr", Parameters.ValidaFeriado_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumSet_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumSet_obr") Then
                        Return Me._clause.JoinConditions("NumSet_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumSet_obr", Parameters.NumSet_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' NumContEmpree_obr and NumEmpree_obr are separate entries, and reading one never
            ''' creates or returns the other's condition.
            ''' </summary>
            Public ReadOnly Property NumContEmpree_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumContEmpree_obr") Then
                        Return Me._clause.JoinConditions("NumContEmpree_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumContEmpree_obr", Parameters.NumContEmpree_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumEmpree_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumEmpree_obr") Then
                        Return Me._clause.JoinConditions("NumEmpree_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumEmpree_obr", Parameters.NumEmpree_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ReajusteAnual_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ReajusteAnual_obr") Then
                        Return Me._clause.JoinConditions("ReajusteAnual_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ReajusteAnual_obr", Parameters.ReajusteAnual_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataLancamento_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataLancamento_obr") Then
                        Return Me._clause.JoinConditions("DataLancamento_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataLancamento_obr", Parameters.DataLancamento_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumCreci_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumCreci_obr") Then
                        Return Me._clause.JoinConditions("NumCreci_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumCreci_obr", Parameters.NumCreci_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' TipoCreci_obr pairs with NumCreci_obr only in name. The getters share no code path,
            ''' and either can be present in the clause without the other.
            ''' </summary>
            Public ReadOnly Property TipoCreci_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoCreci_obr") Then
                        Return Me._clause.JoinConditions("TipoCreci_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoCreci_obr", Parameters.TipoCreci_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property FimAnuncio_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("FimAnuncio_obr") Then
                        Return Me._clause.JoinConditions("FimAnuncio_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("FimAnuncio_obr", Parameters.FimAnuncio_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DiaUtil_Obr() As JoinCondition
                Get
                    ' Precondition: _clause must be set before any of these properties is read,
                    ' because each getter dereferences it first with no null check.
                    If Me._clause.JoinConditions.ContainsKey("DiaUtil_Obr") Then
                        Return Me._clause.JoinConditions("DiaUtil_Obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DiaUtil_Obr", Parameters.DiaUtil_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' EmpresaIntermediadora_Obr is another key ending in _Obr. As with the others, it
            ''' matches its Parameters member only by being typed the same way, since nothing in the
            ''' getter checks that both name the same column.
            ''' </summary>
            Public ReadOnly Property EmpresaIntermediadora_Obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EmpresaIntermediadora_Obr") Then
                        Return Me._clause.JoinConditions("EmpresaIntermediadora_Obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("EmpresaIntermediadora_Obr", Parameters.EmpresaIntermediadora_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpSet_obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EmpSet_obr") Then
                        Return Me._clause.JoinConditions("EmpSet_obr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("EmpSet_obr", Parameters.EmpSet_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Extending the list means copying this getter's shape whole, with the new column name
            ''' in all four places: the existence check, the constructor call with the fixed
            ''' arguments, AddJoinCondition and the return.
            ''' </summary>
            Public ReadOnly Property CustoDesembolso_Obr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CustoDesembolso_Obr") Then
                        Return Me._clause.JoinConditions("CustoDesembolso_Obr")
                    Else
                        ' The Parameters member is chosen by name at compile time, so a column
                        ' added here without a matching Parameters member fails to build instead
                        ' of silently picking up some other parameter.
                        Dim where As JoinCondition = New JoinCondition("CustoDesembolso_Obr", Parameters.CustoDesembolso_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


        End Class
#End Region

    End Class

#End Region

End Class
