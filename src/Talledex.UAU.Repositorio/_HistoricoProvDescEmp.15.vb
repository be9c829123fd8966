' Adds equality join conditions on the HistoricoProvDescEmp columns to a join clause, with one
' read-only property per column. Each property looks its column name up in _clause.JoinConditions
' and returns the stored condition if there is one. Otherwise it builds a JoinCondition from the
' matching entry of _HistoricoProvDescEmp.Parameters, passes it to _clause.AddJoinCondition and
' returns it. The clause held in _clause is the only state the properties share. Reading a
' property is what adds its condition, so the properties a caller reads decide which conditions
' the clause holds. No property takes a value or an operand from the caller.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _HistoricoProvDescEmp
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Reading this property has an effect. The first read on a clause creates a join
			''' condition and registers it, so even a debugger watch, or a read whose result is
			''' discarded, adds a ContSindical_PDEmp condition to the join. Later reads on the same
			''' clause return what the clause already holds under this key instead of building a new
			''' condition. Every property below follows this same pattern.
			''' </summary>
			Public ReadOnly Property ContSindical_PDEmp() As JoinCondition
				Get
					' This lookup only finds an earlier condition if AddJoinCondition stores it
					' under the same literal used here and in the constructor call below. The
					' occurrences of the column name in this getter have to stay identical. The
					' check and the add are separate steps, so two threads making the first read
					' on one clause at the same time can each build a condition and each call
					' AddJoinCondition. Sharing a clause across threads needs locking outside this
					' class.
					If _clause.JoinConditions.ContainsKey("ContSindical_PDEmp") Then
					 ' The stored entry is returned as it is. Nothing checks that its operand is
					 ' Equal or that it was built from this column's Parameters member, so a
					 ' condition that other code put under this key comes back unchanged.
					 Return _clause.JoinConditions("ContSindical_PDEmp")
					End If
					' The first argument, the Parameters member and the property name all carry
					' the same column name. When a column is added or renamed, all of them change
					' together. The comparison is always Operand.Equal. The last argument is
					' always "HistoricoProvDescEmp", written without the class's leading
					' underscore.
					Dim where As JoinCondition = New JoinCondition("ContSindical_PDEmp",_HistoricoProvDescEmp.Parameters.ContSindical_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					' Registration happens before the return, so the condition is part of the
					' clause whether or not the caller keeps the returned value.
					_clause.AddJoinCondition(where)
					' A second read on the same clause finds the key and takes the early return
					' above. When reads stay on one thread, the constructor call here therefore
					' runs at most once per key for each clause.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same lookup-then-register pattern as ContSindical_PDEmp. Only the column name
			''' differs, and it appears three times in this getter.
			''' </summary>
			Public ReadOnly Property BaseAdtoQuinz_PDEmp() As JoinCondition
				Get
					' Worked trace on a clause whose JoinConditions starts empty: reading
					' BaseAdtoQuinz_PDEmp, then BaseAdtoQuinz_PDEmp again, then AtInat_PDEmp
					' leaves two keys. The second read stops at this check and builds nothing.
					If _clause.JoinConditions.ContainsKey("BaseAdtoQuinz_PDEmp") Then
					 Return _clause.JoinConditions("BaseAdtoQuinz_PDEmp")
					End If
					' The Parameters member is reached through the class name rather than an
					' instance. Every clause that reads this property therefore builds its
					' condition from the same Parameters entry.
					Dim where As JoinCondition = New JoinCondition("BaseAdtoQuinz_PDEmp",_HistoricoProvDescEmp.Parameters.BaseAdtoQuinz_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					' If AddJoinCondition throws, the getter exits without returning a condition.
					' Whether the key exists for the next read then depends on how far
					' AddJoinCondition got before failing.
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter takes no input from the caller. The new condition is fixed by the column
			''' name, its Parameters member, Operand.Equal and the constant remaining arguments.
			''' </summary>
			Public ReadOnly Property AtInat_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("AtInat_PDEmp") Then
					 Return _clause.JoinConditions("AtInat_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("AtInat_PDEmp",_HistoricoProvDescEmp.Parameters.AtInat_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaIrrf_PDEmp() As JoinCondition
				Get
					' The lookup uses the column's exact casing. Whether a key that differs only
					' in case would match depends on the comparer JoinConditions was created with,
					' which this getter does not set.
					If _clause.JoinConditions.ContainsKey("VerbaIrrf_PDEmp") Then
					 Return _clause.JoinConditions("VerbaIrrf_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("VerbaIrrf_PDEmp",_HistoricoProvDescEmp.Parameters.VerbaIrrf_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaDec_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("VerbaDec_PDEmp") Then
					 Return _clause.JoinConditions("VerbaDec_PDEmp")
					End If
					' Every constructor argument except the column literal and its Parameters
					' member is identical across this class. To change one of those fixed
					' arguments for all columns, every constructor call has to be edited.
					Dim where As JoinCondition = New JoinCondition("VerbaDec_PDEmp",_HistoricoProvDescEmp.Parameters.VerbaDec_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaInss_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("VerbaInss_PDEmp") Then
					 Return _clause.JoinConditions("VerbaInss_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("VerbaInss_PDEmp",_HistoricoProvDescEmp.Parameters.VerbaInss_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading Fixo_PDEmp five times in a loop still leaves one Fixo_PDEmp entry. The first
			''' pass adds it, and the other four take the early return.
			''' </summary>
			Public ReadOnly Property Fixo_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Fixo_PDEmp") Then
					 Return _clause.JoinConditions("Fixo_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("Fixo_PDEmp",_HistoricoProvDescEmp.Parameters.Fixo_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValorLimite_PDEmp and ValorExterno_PDEmp have separate keys. Reading both leaves two
			''' equality conditions in the clause, one per column, rather than one combined
			''' condition.
			''' </summary>
			Public ReadOnly Property ValorLimite_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValorLimite_PDEmp") Then
					 Return _clause.JoinConditions("ValorLimite_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("ValorLimite_PDEmp",_HistoricoProvDescEmp.Parameters.ValorLimite_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorExterno_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValorExterno_PDEmp") Then
					 Return _clause.JoinConditions("ValorExterno_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("ValorExterno_PDEmp",_HistoricoProvDescEmp.Parameters.ValorExterno_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Instituto_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Instituto_PDEmp") Then
					 Return _clause.JoinConditions("Instituto_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("Instituto_PDEmp",_HistoricoProvDescEmp.Parameters.Instituto_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' UsrCad_PDEmp and UsrAlt_PDEmp are looked up and registered independently. Reading
			''' one has no effect on whether the other is present in the clause.
			''' </summary>
			Public ReadOnly Property UsrCad_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("UsrCad_PDEmp") Then
					 Return _clause.JoinConditions("UsrCad_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("UsrCad_PDEmp",_HistoricoProvDescEmp.Parameters.UsrCad_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataCad_PDEmp") Then
					 Return _clause.JoinConditions("DataCad_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("DataCad_PDEmp",_HistoricoProvDescEmp.Parameters.DataCad_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Nothing in this class removes a condition from _clause. Once CodEntidade_PDEmp is
			''' registered, every later read of this property can only return the stored entry.
			''' </summary>
			Public ReadOnly Property CodEntidade_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodEntidade_PDEmp") Then
					 Return _clause.JoinConditions("CodEntidade_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("CodEntidade_PDEmp",_HistoricoProvDescEmp.Parameters.CodEntidade_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Cap_PDEmp is a prefix of CapEstorno_PDEmp, but ContainsKey compares whole keys. A
			''' clause that holds only CapEstorno_PDEmp still gets a new Cap_PDEmp condition on the
			''' first read here.
			''' </summary>
			Public ReadOnly Property Cap_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Cap_PDEmp") Then
					 Return _clause.JoinConditions("Cap_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("Cap_PDEmp",_HistoricoProvDescEmp.Parameters.Cap_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("UsrAlt_PDEmp") Then
					 Return _clause.JoinConditions("UsrAlt_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("UsrAlt_PDEmp",_HistoricoProvDescEmp.Parameters.UsrAlt_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataAlt_PDEmp") Then
					 Return _clause.JoinConditions("DataAlt_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("DataAlt_PDEmp",_HistoricoProvDescEmp.Parameters.DataAlt_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter only reads what it finds under its key. It never modifies the existing
			''' condition before returning it.
			''' </summary>
			Public ReadOnly Property Retencao_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Retencao_PDEmp") Then
					 Return _clause.JoinConditions("Retencao_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("Retencao_PDEmp",_HistoricoProvDescEmp.Parameters.Retencao_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodTv_PDEmp") Then
					 Return _clause.JoinConditions("CodTv_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("CodTv_PDEmp",_HistoricoProvDescEmp.Parameters.CodTv_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesFav_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodPesFav_PDEmp") Then
					 Return _clause.JoinConditions("CodPesFav_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("CodPesFav_PDEmp",_HistoricoProvDescEmp.Parameters.CodPesFav_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column name goes into both the key and the constructor exactly as written. No
			''' escaping, trimming or casing change happens in this getter.
			''' </summary>
			Public ReadOnly Property ChequeNominal_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ChequeNominal_PDEmp") Then
					 Return _clause.JoinConditions("ChequeNominal_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("ChequeNominal_PDEmp",_HistoricoProvDescEmp.Parameters.ChequeNominal_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasTrab_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DiasTrab_PDEmp") Then
					 Return _clause.JoinConditions("DiasTrab_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("DiasTrab_PDEmp",_HistoricoProvDescEmp.Parameters.DiasTrab_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CodEventoRes_PDEmp and CodEventoPonto_PDEmp each have their own key. Reading both
			''' adds two conditions, one on each column.
			''' </summary>
			Public ReadOnly Property CodEventoRes_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodEventoRes_PDEmp") Then
					 Return _clause.JoinConditions("CodEventoRes_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("CodEventoRes_PDEmp",_HistoricoProvDescEmp.Parameters.CodEventoRes_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEventoPonto_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodEventoPonto_PDEmp") Then
					 Return _clause.JoinConditions("CodEventoPonto_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("CodEventoPonto_PDEmp",_HistoricoProvDescEmp.Parameters.CodEventoPonto_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Anexos_PDEmp") Then
					 Return _clause.JoinConditions("Anexos_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("Anexos_PDEmp",_HistoricoProvDescEmp.Parameters.Anexos_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Suppose AddJoinCondition stores one entry per call, and a clause holds three
			''' conditions, none of them under Salario_PDEmp. The first read here makes four
			''' entries, and a second read still leaves four.
			''' </summary>
			Public ReadOnly Property Salario_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Salario_PDEmp") Then
					 Return _clause.JoinConditions("Salario_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("Salario_PDEmp",_HistoricoProvDescEmp.Parameters.Salario_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Natureza_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Natureza_PDEmp") Then
					 Return _clause.JoinConditions("Natureza_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("Natureza_PDEmp",_HistoricoProvDescEmp.Parameters.Natureza_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumProcINSS_PDEmp, NumProcIRRF_PDEmp and NumProcFGTS_PDEmp are three distinct keys.
			''' Reading all three on one clause adds three separate equality conditions.
			''' </summary>
			Public ReadOnly Property NumProcINSS_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumProcINSS_PDEmp") Then
					 Return _clause.JoinConditions("NumProcINSS_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("NumProcINSS_PDEmp",_HistoricoProvDescEmp.Parameters.NumProcINSS_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcIRRF_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumProcIRRF_PDEmp") Then
					 Return _clause.JoinConditions("NumProcIRRF_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("NumProcIRRF_PDEmp",_HistoricoProvDescEmp.Parameters.NumProcIRRF_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcFGTS_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumProcFGTS_PDEmp") Then
					 Return _clause.JoinConditions("NumProcFGTS_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("NumProcFGTS_PDEmp",_HistoricoProvDescEmp.Parameters.NumProcFGTS_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The key is the whole literal, so VerbaIrrf_PDEmp and VerbaIrrfPlr_PDEmp never share
			''' an entry, and conditions on both can sit in one clause.
			''' </summary>
			Public ReadOnly Property VerbaIrrfPlr_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("VerbaIrrfPlr_PDEmp") Then
					 Return _clause.JoinConditions("VerbaIrrfPlr_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("VerbaIrrfPlr_PDEmp",_HistoricoProvDescEmp.Parameters.VerbaIrrfPlr_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasHoras_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DiasHoras_PDEmp") Then
					 Return _clause.JoinConditions("DiasHoras_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("DiasHoras_PDEmp",_HistoricoProvDescEmp.Parameters.DiasHoras_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CodIncINSS_PDEmp, CodIncIRRF_PDEmp and CodIncFGTS_PDEmp are checked independently.
			''' Reading one never satisfies the ContainsKey check of another.
			''' </summary>
			Public ReadOnly Property CodIncINSS_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodIncINSS_PDEmp") Then
					 Return _clause.JoinConditions("CodIncINSS_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("CodIncINSS_PDEmp",_HistoricoProvDescEmp.Parameters.CodIncINSS_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncIRRF_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodIncIRRF_PDEmp") Then
					 Return _clause.JoinConditions("CodIncIRRF_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("CodIncIRRF_PDEmp",_HistoricoProvDescEmp.Parameters.CodIncIRRF_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncFGTS_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodIncFGTS_PDEmp") Then
					 Return _clause.JoinConditions("CodIncFGTS_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("CodIncFGTS_PDEmp",_HistoricoProvDescEmp.Parameters.CodIncFGTS_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The condition is built with Operand.Equal, the same comparison as every other column
			''' here. This getter offers no variation of it.
			''' </summary>
			Public ReadOnly Property ExtensaoDecisao_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ExtensaoDecisao_PDEmp") Then
					 Return _clause.JoinConditions("ExtensaoDecisao_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("ExtensaoDecisao_PDEmp",_HistoricoProvDescEmp.Parameters.ExtensaoDecisao_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like the others, this condition compares with Operand.Equal. Nothing in this class
			''' builds a range between InicioValidade_PDEmp and TerminoValidade_PDEmp.
			''' </summary>
			Public ReadOnly Property InicioValidade_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("InicioValidade_PDEmp") Then
					 Return _clause.JoinConditions("InicioValidade_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("InicioValidade_PDEmp",_HistoricoProvDescEmp.Parameters.InicioValidade_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registered under its own key, separate from InicioValidade_PDEmp. Reading both
			''' properties adds two independent equality conditions to the clause.
			''' </summary>
			Public ReadOnly Property TerminoValidade_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("TerminoValidade_PDEmp") Then
					 Return _clause.JoinConditions("TerminoValidade_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("TerminoValidade_PDEmp",_HistoricoProvDescEmp.Parameters.TerminoValidade_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DiasTrab_PDEmp, DiasTrabDescFolha_PDEmp, DiasTrabDescAdiant_PDEmp and
			''' DiasTrabDescRescisao_PDEmp each have their own key. Reading one never returns or
			''' replaces the condition of another.
			''' </summary>
			Public ReadOnly Property DiasTrabDescFolha_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DiasTrabDescFolha_PDEmp") Then
					 Return _clause.JoinConditions("DiasTrabDescFolha_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("DiasTrabDescFolha_PDEmp",_HistoricoProvDescEmp.Parameters.DiasTrabDescFolha_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DiasTrabDescAdiant_PDEmp") Then
					 Return _clause.JoinConditions("DiasTrabDescAdiant_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("DiasTrabDescAdiant_PDEmp",_HistoricoProvDescEmp.Parameters.DiasTrabDescAdiant_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading DiasTrabDescRescisao_PDEmp on a clause that already holds DiasTrab_PDEmp
			''' finds no entry under this key. It therefore builds and registers a fresh condition.
			''' </summary>
			Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DiasTrabDescRescisao_PDEmp") Then
					 Return _clause.JoinConditions("DiasTrabDescRescisao_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("DiasTrabDescRescisao_PDEmp",_HistoricoProvDescEmp.Parameters.DiasTrabDescRescisao_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CapEstorno_PDEmp gets its own entry even when Cap_PDEmp is already registered. Each
			''' property's ContainsKey literal matches only its own column name.
			''' </summary>
			Public ReadOnly Property CapEstorno_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CapEstorno_PDEmp") Then
					 Return _clause.JoinConditions("CapEstorno_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("CapEstorno_PDEmp",_HistoricoProvDescEmp.Parameters.CapEstorno_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Observacao_PDEmp gets the same Operand.Equal as the numeric and date columns. No
			''' property here picks its operand by column type.
			''' </summary>
			Public ReadOnly Property Observacao_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Observacao_PDEmp") Then
					 Return _clause.JoinConditions("Observacao_PDEmp")
					End If
					Dim where As JoinCondition = New JoinCondition("Observacao_PDEmp",_HistoricoProvDescEmp.Parameters.Observacao_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataInicio_PDEmp is a separate key from InicioValidade_PDEmp, DataCad_PDEmp and
			''' DataAlt_PDEmp. Each read of a new one adds another condition rather than reusing an
			''' existing date condition.
			''' </summary>
			Public ReadOnly Property DataInicio_PDEmp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataInicio_PDEmp") Then
					 Return _clause.JoinConditions("DataInicio_PDEmp")
					End If
					' DataInicio_PDEmp is compared with Operand.Equal like the other date columns.
					' Its condition therefore tests one exact value, not a period.
					Dim where As JoinCondition = New JoinCondition("DataInicio_PDEmp",_HistoricoProvDescEmp.Parameters.DataInicio_PDEmp,"",WhereParameter.Operand.Equal, false,Nothing,"HistoricoProvDescEmp")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property


		End Class

	End Class

End Class
