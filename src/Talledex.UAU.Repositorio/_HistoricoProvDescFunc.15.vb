' Supplies, through the nested TearOffJoinParameter class, read-only properties that each hand
' back a Talledex.UAU.DAL.JoinCondition kept in the JoinConditions collection of the shared
' _clause object. Every getter takes the same path: it looks its own name up with ContainsKey,
' returns the stored entry when found, and otherwise builds a condition from the matching
' Parameters member with the Equal operand, registers it through AddJoinCondition and returns it.
' Because the collection lives on _clause, all properties share it, and the getters only ever add
' to it, never remove. Reading a property is therefore not free of side effects: the first read is
' what puts the condition into the clause.
Partial Public MustInherit Class _HistoricoProvDescFunc
    Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "Where Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter


			''' <summary>
			''' With an empty JoinConditions collection, the first read of DecTerceiro_PDFunc finds
			''' no key, creates one condition and adds it, so the collection holds one entry; a
			''' second read takes the ContainsKey branch and returns that entry, leaving the count
			''' at one.
			''' </summary>
			Public ReadOnly Property DecTerceiro_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                ' _clause must already be assigned when any property here is read; if it is
                ' Nothing, this ContainsKey call throws a NullReferenceException before anything
                ' is added.
                If _clause.JoinConditions.ContainsKey("DecTerceiro_PDFunc") Then
                    ' The key tested above, the key read here and the constructor's first argument
                    ' are the same literal; keeping all three equal is what lets later reads find
                    ' the stored entry instead of building another one.
                    Return _clause.JoinConditions("DecTerceiro_PDFunc")
                Else
                    ' Parameters.DecTerceiro_PDFunc is read only on this branch, so later reads
                    ' that hit the cache never consult Parameters again. The operand starts as
                    ' Equal, and the remaining arguments are the same constants every property
                    ' here passes.
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DecTerceiro_PDFunc", Parameters.DecTerceiro_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    ' Registering before returning is what makes the next read hit the cached
                    ' branch; returning the new condition without this call would leave the clause
                    ' unchanged, and every read would build a fresh object.
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' Reading Ferias_PDFunc after DecTerceiro_PDFunc adds a second entry, because each
			''' property uses its own name as the key; the lookup for one name never returns the
			''' other's entry.
			''' </summary>
			Public ReadOnly Property Ferias_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("Ferias_PDFunc") Then
                    Return _clause.JoinConditions("Ferias_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Ferias_PDFunc", Parameters.Ferias_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' Only the key, the Parameters member and the constructor's first argument differ from
			''' the getters above, and all three must read PensaoAl_PDFunc.
			''' </summary>
			Public ReadOnly Property PensaoAl_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("PensaoAl_PDFunc") Then
                    Return _clause.JoinConditions("PensaoAl_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PensaoAl_PDFunc", Parameters.PensaoAl_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' Merely evaluating this property, for example from a watch window or a logging call,
			''' registers the condition in _clause, so read it only where adding the condition to
			''' the clause is intended.
			''' </summary>
			Public ReadOnly Property ContSindical_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("ContSindical_PDFunc") Then
                    Return _clause.JoinConditions("ContSindical_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ContSindical_PDFunc", Parameters.ContSindical_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' If a caller reads BaseAdtoQuinz_PDFunc three times, ContainsKey is false only on the
			''' first read, so AddJoinCondition runs exactly once and the next two reads return the
			''' entry stored under this name.
			''' </summary>
			Public ReadOnly Property BaseAdtoQuinz_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("BaseAdtoQuinz_PDFunc") Then
                    Return _clause.JoinConditions("BaseAdtoQuinz_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("BaseAdtoQuinz_PDFunc", Parameters.BaseAdtoQuinz_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property AtInat_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                ' The Then branch returns whatever entry is stored under AtInat_PDFunc, even one
                ' placed there by code other than this getter, so the result is not guaranteed to
                ' carry the Equal operand set below.
                If _clause.JoinConditions.ContainsKey("AtInat_PDFunc") Then
                    Return _clause.JoinConditions("AtInat_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("AtInat_PDFunc", Parameters.AtInat_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property VerbaIrrf_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("VerbaIrrf_PDFunc") Then
                    Return _clause.JoinConditions("VerbaIrrf_PDFunc")
                Else
                    ' A new condition always pairs this name with Parameters.VerbaIrrf_PDFunc;
                    ' pointing it at a different Parameters member would make the condition use
                    ' the wrong parameter while still being cached under this name.
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VerbaIrrf_PDFunc", Parameters.VerbaIrrf_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' A rename must change the property, both key literals and the constructor's name
			''' together; if the tested key stops matching the stored name, lookups miss and each
			''' read constructs a new condition.
			''' </summary>
			Public ReadOnly Property VerbaDec_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("VerbaDec_PDFunc") Then
                    Return _clause.JoinConditions("VerbaDec_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VerbaDec_PDFunc", Parameters.VerbaDec_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property VerbaInss_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("VerbaInss_PDFunc") Then
                    Return _clause.JoinConditions("VerbaInss_PDFunc")
                Else
                    ' The arguments after the operand, an empty string, False and Nothing, are
                    ' identical for every property in this class, so conditions created here
                    ' differ only in name and parameter.
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VerbaInss_PDFunc", Parameters.VerbaInss_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property Fixo_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                ' The ContainsKey test and the indexer read use the same key, so a hit here means
                ' the indexer on the next line finds the entry.
                If _clause.JoinConditions.ContainsKey("Fixo_PDFunc") Then
                    Return _clause.JoinConditions("Fixo_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Fixo_PDFunc", Parameters.Fixo_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' The property has no setter, so callers cannot replace the condition stored under
			''' ValorLimite_PDFunc through it; they only receive what the clause holds.
			''' </summary>
			Public ReadOnly Property ValorLimite_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("ValorLimite_PDFunc") Then
                    Return _clause.JoinConditions("ValorLimite_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValorLimite_PDFunc", Parameters.ValorLimite_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property ValorExterno_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("ValorExterno_PDFunc") Then
                    Return _clause.JoinConditions("ValorExterno_PDFunc")
                Else
                    ' The condition is created with Operand.Equal; if the stored entry is later
                    ' switched to another operand, this getter does not reset it, since the cached
                    ' branch returns the entry untouched.
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValorExterno_PDFunc", Parameters.ValorExterno_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' The order in which properties are first read decides the order in which
			''' AddJoinCondition receives them; reading Instituto_PDFunc before Cap_PDFunc registers
			''' Instituto_PDFunc first.
			''' </summary>
			Public ReadOnly Property Instituto_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("Instituto_PDFunc") Then
                    Return _clause.JoinConditions("Instituto_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Instituto_PDFunc", Parameters.Instituto_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property UsrCad_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("UsrCad_PDFunc") Then
                    Return _clause.JoinConditions("UsrCad_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UsrCad_PDFunc", Parameters.UsrCad_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property DataCad_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("DataCad_PDFunc") Then
                    Return _clause.JoinConditions("DataCad_PDFunc")
                Else
                    ' This getter sets no value on the condition; whatever it compares against
                    ' comes from Parameters.DataCad_PDFunc as passed to the constructor.
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataCad_PDFunc", Parameters.DataCad_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property CodEntidade_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                ' The stored entry is not checked: if the key exists it is returned as is, even if
                ' it was built with a different parameter.
                If _clause.JoinConditions.ContainsKey("CodEntidade_PDFunc") Then
                    Return _clause.JoinConditions("CodEntidade_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodEntidade_PDFunc", Parameters.CodEntidade_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' Removing the Cap_PDFunc key from _clause.JoinConditions would make the next read
			''' here create and add a fresh condition, since the lookup is the only test made.
			''' </summary>
			Public ReadOnly Property Cap_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("Cap_PDFunc") Then
                    Return _clause.JoinConditions("Cap_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Cap_PDFunc", Parameters.Cap_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property UsrAlt_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("UsrAlt_PDFunc") Then
                    Return _clause.JoinConditions("UsrAlt_PDFunc")
                Else
                    ' The local named where lives only for this call; nothing is cached in this
                    ' class itself, and the clause's collection is the sole cache.
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UsrAlt_PDFunc", Parameters.UsrAlt_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' Reading DataCad_PDFunc and DataAlt_PDFunc once each leaves two entries, one under
			''' each name; a second read of either adds nothing.
			''' </summary>
			Public ReadOnly Property DataAlt_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("DataAlt_PDFunc") Then
                    Return _clause.JoinConditions("DataAlt_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataAlt_PDFunc", Parameters.DataAlt_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property Retencao_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("Retencao_PDFunc") Then
                    Return _clause.JoinConditions("Retencao_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Retencao_PDFunc", Parameters.Retencao_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' If the JoinCondition constructor throws, AddJoinCondition is never reached and the
			''' clause stays without a CodTv_PDFunc entry, so the next read tries the creation
			''' again.
			''' </summary>
			Public ReadOnly Property CodTv_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("CodTv_PDFunc") Then
                    Return _clause.JoinConditions("CodTv_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodTv_PDFunc", Parameters.CodTv_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property CodPesFav_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("CodPesFav_PDFunc") Then
                    Return _clause.JoinConditions("CodPesFav_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodPesFav_PDFunc", Parameters.CodPesFav_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    ' The condition is added before it is returned, so a caller that discards the
                    ' result still leaves CodPesFav_PDFunc registered in the clause.
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' No argument is taken; every caller sharing this _clause gets the entry stored under
			''' ChequeNominal_PDFunc.
			''' </summary>
			Public ReadOnly Property ChequeNominal_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("ChequeNominal_PDFunc") Then
                    Return _clause.JoinConditions("ChequeNominal_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ChequeNominal_PDFunc", Parameters.ChequeNominal_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' DiasTrab_PDFunc and the DiasTrabDesc properties further down are separate keys with
			''' no prefix matching, so each needs its own read to be registered.
			''' </summary>
			Public ReadOnly Property DiasTrab_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("DiasTrab_PDFunc") Then
                    Return _clause.JoinConditions("DiasTrab_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DiasTrab_PDFunc", Parameters.DiasTrab_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property CodEventoRes_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                ' If another path already added an entry named CodEventoRes_PDFunc, the first read
                ' here returns it and never builds one, so Parameters.CodEventoRes_PDFunc is not
                ' touched.
                If _clause.JoinConditions.ContainsKey("CodEventoRes_PDFunc") Then
                    Return _clause.JoinConditions("CodEventoRes_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodEventoRes_PDFunc", Parameters.CodEventoRes_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property CodEventoPonto_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("CodEventoPonto_PDFunc") Then
                    Return _clause.JoinConditions("CodEventoPonto_PDFunc")
                Else
                    ' The last constructor argument is the literal HistoricoProvDescFunc, the
                    ' class name without its leading underscore, and it is the same for every
                    ' condition created here.
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodEventoPonto_PDFunc", Parameters.CodEventoPonto_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property Anexos_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                ' A cache hit costs two lookups and no allocation; only the miss path allocates a
                ' JoinCondition.
                If _clause.JoinConditions.ContainsKey("Anexos_PDFunc") Then
                    Return _clause.JoinConditions("Anexos_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Anexos_PDFunc", Parameters.Anexos_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property Salario_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("Salario_PDFunc") Then
                    Return _clause.JoinConditions("Salario_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Salario_PDFunc", Parameters.Salario_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property Natureza_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("Natureza_PDFunc") Then
                    Return _clause.JoinConditions("Natureza_PDFunc")
                Else
                    ' Operand.Equal comes from Talledex.UAU.DAL.WhereParameter, the enum every
                    ' getter here uses, so conditions created here never start with another
                    ' comparison.
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Natureza_PDFunc", Parameters.Natureza_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' NumProcINSS_PDFunc, NumProcIRRF_PDFunc and NumProcFGTS_PDFunc are three separate
			''' entries; reading all three adds three conditions, while reading one of them twice
			''' adds only one.
			''' </summary>
			Public ReadOnly Property NumProcINSS_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("NumProcINSS_PDFunc") Then
                    Return _clause.JoinConditions("NumProcINSS_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumProcINSS_PDFunc", Parameters.NumProcINSS_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property NumProcIRRF_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("NumProcIRRF_PDFunc") Then
                    Return _clause.JoinConditions("NumProcIRRF_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumProcIRRF_PDFunc", Parameters.NumProcIRRF_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property NumProcFGTS_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("NumProcFGTS_PDFunc") Then
                    Return _clause.JoinConditions("NumProcFGTS_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumProcFGTS_PDFunc", Parameters.NumProcFGTS_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' VerbaIrrfPlr_PDFunc is a distinct key from VerbaIrrf_PDFunc; reading one never
			''' satisfies the ContainsKey test of the other.
			''' </summary>
			Public ReadOnly Property VerbaIrrfPlr_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("VerbaIrrfPlr_PDFunc") Then
                    Return _clause.JoinConditions("VerbaIrrfPlr_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VerbaIrrfPlr_PDFunc", Parameters.VerbaIrrfPlr_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property DiasHoras_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("DiasHoras_PDFunc") Then
                    Return _clause.JoinConditions("DiasHoras_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DiasHoras_PDFunc", Parameters.DiasHoras_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' The three CodInc getters follow the same rule as the NumProc group: one entry per
			''' name, created on that name's first read.
			''' </summary>
			Public ReadOnly Property CodIncINSS_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("CodIncINSS_PDFunc") Then
                    Return _clause.JoinConditions("CodIncINSS_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodIncINSS_PDFunc", Parameters.CodIncINSS_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property CodIncIRRF_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("CodIncIRRF_PDFunc") Then
                    Return _clause.JoinConditions("CodIncIRRF_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodIncIRRF_PDFunc", Parameters.CodIncIRRF_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property CodIncFGTS_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("CodIncFGTS_PDFunc") Then
                    Return _clause.JoinConditions("CodIncFGTS_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodIncFGTS_PDFunc", Parameters.CodIncFGTS_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property ExtensaoDecisao_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("ExtensaoDecisao_PDFunc") Then
                    Return _clause.JoinConditions("ExtensaoDecisao_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ExtensaoDecisao_PDFunc", Parameters.ExtensaoDecisao_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' InicioValidade_PDFunc and TerminoValidade_PDFunc each create their own condition
			''' with Equal, so registering both gives two equality conditions unless their operands
			''' are changed afterwards.
			''' </summary>
			Public ReadOnly Property InicioValidade_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("InicioValidade_PDFunc") Then
                    Return _clause.JoinConditions("InicioValidade_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("InicioValidade_PDFunc", Parameters.InicioValidade_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property TerminoValidade_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("TerminoValidade_PDFunc") Then
                    Return _clause.JoinConditions("TerminoValidade_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TerminoValidade_PDFunc", Parameters.TerminoValidade_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property DiasTrabDescFolha_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("DiasTrabDescFolha_PDFunc") Then
                    Return _clause.JoinConditions("DiasTrabDescFolha_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DiasTrabDescFolha_PDFunc", Parameters.DiasTrabDescFolha_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			Public ReadOnly Property DiasTrabDescAdiant_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("DiasTrabDescAdiant_PDFunc") Then
                    Return _clause.JoinConditions("DiasTrabDescAdiant_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DiasTrabDescAdiant_PDFunc", Parameters.DiasTrabDescAdiant_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property

			''' <summary>
			''' Adding another field means copying this block with the property name, both key
			''' literals, the constructor's first argument and the Parameters member all switched to
			''' the new name.
			''' </summary>
			Public ReadOnly Property DiasTrabDescRescisao_PDFunc() as Talledex.UAU.DAL.JoinCondition
				Get
                If _clause.JoinConditions.ContainsKey("DiasTrabDescRescisao_PDFunc") Then
                    Return _clause.JoinConditions("DiasTrabDescRescisao_PDFunc")
                Else
                    Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DiasTrabDescRescisao_PDFunc", Parameters.DiasTrabDescRescisao_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                    _clause.AddJoinCondition(where)
                    Return where
                End If

				End Get
			End Property



        End Class

    End Class

	#End Region	

End Class
