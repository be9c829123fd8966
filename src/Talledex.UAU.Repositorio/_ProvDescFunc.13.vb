' Builds equality join conditions over the ProvDescFunc columns in two layers. JoinClause has one
' read-only property per column. Each property fetches its condition from TearOff's member of the
' same name and keeps it in a per-column backing field, so later reads skip TearOff.
' TearOffJoinParameter wraps the JoinParameter given to its constructor. For each column it looks
' up a condition by the column's name in that parameter's JoinConditions, and creates and adds one
' on the first read. Shared state lives in the JoinClause fields and in the wrapped
' JoinParameter's dictionary, so reading a property is itself the step that places a condition in
' the join.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDescFunc
	Inherits SqlClientEntity

	Partial Public Class JoinClause

		''' <summary>
		''' Each column has its own backing field. The condition is built on first read and kept
		''' in that field, and every later read returns the same object. Changes made to the
		''' returned condition therefore persist for all later reads through this JoinClause.
		''' </summary>
		Public ReadOnly Property CategDirf_PDFunc() As JoinCondition
			Get
				' The test is only Is Nothing, so a stored condition is never replaced. Nothing in
				' these getters clears the field, so the cached value lasts as long as this
				' JoinClause instance.
				If Me._CategDirf_PDFunc_J Is Nothing Then
					' TearOff is called at most once per field while the field stays set. If
					' TearOff returns Nothing, the field stays empty and the next read calls
					' TearOff again.
					Me._CategDirf_PDFunc_J = TearOff.CategDirf_PDFunc
				End If
				' When TearOff returned Nothing, this read returns Nothing as well, so a caller
				' must be ready for a missing condition on that read.
				Return Me._CategDirf_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' Same pattern as CategDirf_PDFunc. A new property needs its own field: if two
		''' properties shared one field, both would return whichever condition was cached first.
		''' </summary>
		Public ReadOnly Property Rescisao_PDFunc() As JoinCondition
			Get
				If Me._Rescisao_PDFunc_J Is Nothing Then
					' The TearOff member read here must have the same name as this property. If a
					' block is copied for a new column and only the property is renamed, this
					' property caches and returns another column's condition.
					Me._Rescisao_PDFunc_J = TearOff.Rescisao_PDFunc
				End If
				Return Me._Rescisao_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' Trace of two reads: the first read finds _Irrf_PDFunc_J empty, reads TearOff.Irrf_PDFunc
		''' and stores the result. If that result is not Nothing, the second read returns the field
		''' without touching TearOff, so TearOff is read once however many reads follow.
		''' </summary>
		Public ReadOnly Property Irrf_PDFunc() As JoinCondition
			Get
				If Me._Irrf_PDFunc_J Is Nothing Then
					Me._Irrf_PDFunc_J = TearOff.Irrf_PDFunc
				End If
				Return Me._Irrf_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' Each column is cached on its own. Reading Inss_PDFunc fills only its own field and never
		''' fills Irrf_PDFunc or any other column, so a column that is never read keeps Nothing in
		''' its field.
		''' </summary>
		Public ReadOnly Property Inss_PDFunc() As JoinCondition
			Get
				If Me._Inss_PDFunc_J Is Nothing Then
					Me._Inss_PDFunc_J = TearOff.Inss_PDFunc
				End If
				Return Me._Inss_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' The cache belongs to the instance, because the fields are reached through Me. Two
		''' JoinClause objects each read TearOff on their own first access.
		''' </summary>
		Public ReadOnly Property Fgts_PDFunc() As JoinCondition
			Get
				If Me._Fgts_PDFunc_J Is Nothing Then
					Me._Fgts_PDFunc_J = TearOff.Fgts_PDFunc
				End If
				Return Me._Fgts_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' Once the field is set, nothing reads TearOff again. If what TearOff.DecTerceiro_PDFunc
		''' returns changes later, this property does not show the change.
		''' </summary>
		Public ReadOnly Property DecTerceiro_PDFunc() As JoinCondition
			Get
				If Me._DecTerceiro_PDFunc_J Is Nothing Then
					Me._DecTerceiro_PDFunc_J = TearOff.DecTerceiro_PDFunc
				End If
				Return Me._DecTerceiro_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property Ferias_PDFunc() As JoinCondition
			Get
				If Me._Ferias_PDFunc_J Is Nothing Then
					Me._Ferias_PDFunc_J = TearOff.Ferias_PDFunc
				End If
				Return Me._Ferias_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' Nothing here checks TearOff. If TearOff evaluates to Nothing while the field is still
		''' empty, the member access throws a NullReferenceException. A read after the field is set
		''' never touches TearOff.
		''' </summary>
		Public ReadOnly Property PensaoAl_PDFunc() As JoinCondition
			Get
				If Me._PensaoAl_PDFunc_J Is Nothing Then
					Me._PensaoAl_PDFunc_J = TearOff.PensaoAl_PDFunc
				End If
				Return Me._PensaoAl_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property ContSindical_PDFunc() As JoinCondition
			Get
				If Me._ContSindical_PDFunc_J Is Nothing Then
					Me._ContSindical_PDFunc_J = TearOff.ContSindical_PDFunc
				End If
				Return Me._ContSindical_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property BaseAdtoQuinz_PDFunc() As JoinCondition
			Get
				If Me._BaseAdtoQuinz_PDFunc_J Is Nothing Then
					Me._BaseAdtoQuinz_PDFunc_J = TearOff.BaseAdtoQuinz_PDFunc
				End If
				Return Me._BaseAdtoQuinz_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property AtInat_PDFunc() As JoinCondition
			Get
				If Me._AtInat_PDFunc_J Is Nothing Then
					Me._AtInat_PDFunc_J = TearOff.AtInat_PDFunc
				End If
				Return Me._AtInat_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' VerbaIrrf_PDFunc and VerbaIrrfPlr_PDFunc are separate properties with separate fields,
		''' and each reads its own TearOff member. Editing one changes nothing about the other.
		''' </summary>
		Public ReadOnly Property VerbaIrrf_PDFunc() As JoinCondition
			Get
				If Me._VerbaIrrf_PDFunc_J Is Nothing Then
					Me._VerbaIrrf_PDFunc_J = TearOff.VerbaIrrf_PDFunc
				End If
				Return Me._VerbaIrrf_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property VerbaDec_PDFunc() As JoinCondition
			Get
				If Me._VerbaDec_PDFunc_J Is Nothing Then
					Me._VerbaDec_PDFunc_J = TearOff.VerbaDec_PDFunc
				End If
				Return Me._VerbaDec_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property VerbaInss_PDFunc() As JoinCondition
			Get
				If Me._VerbaInss_PDFunc_J Is Nothing Then
					Me._VerbaInss_PDFunc_J = TearOff.VerbaInss_PDFunc
				End If
				Return Me._VerbaInss_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property Fixo_PDFunc() As JoinCondition
			Get
				If Me._Fixo_PDFunc_J Is Nothing Then
					Me._Fixo_PDFunc_J = TearOff.Fixo_PDFunc
				End If
				Return Me._Fixo_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property ValorLimite_PDFunc() As JoinCondition
			Get
				If Me._ValorLimite_PDFunc_J Is Nothing Then
					Me._ValorLimite_PDFunc_J = TearOff.ValorLimite_PDFunc
				End If
				Return Me._ValorLimite_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property ValorExterno_PDFunc() As JoinCondition
			Get
				If Me._ValorExterno_PDFunc_J Is Nothing Then
					Me._ValorExterno_PDFunc_J = TearOff.ValorExterno_PDFunc
				End If
				Return Me._ValorExterno_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property Instituto_PDFunc() As JoinCondition
			Get
				If Me._Instituto_PDFunc_J Is Nothing Then
					Me._Instituto_PDFunc_J = TearOff.Instituto_PDFunc
				End If
				Return Me._Instituto_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_PDFunc() As JoinCondition
			Get
				If Me._UsrCad_PDFunc_J Is Nothing Then
					Me._UsrCad_PDFunc_J = TearOff.UsrCad_PDFunc
				End If
				Return Me._UsrCad_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_PDFunc() As JoinCondition
			Get
				If Me._DataCad_PDFunc_J Is Nothing Then
					Me._DataCad_PDFunc_J = TearOff.DataCad_PDFunc
				End If
				Return Me._DataCad_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property CodEntidade_PDFunc() As JoinCondition
			Get
				If Me._CodEntidade_PDFunc_J Is Nothing Then
					Me._CodEntidade_PDFunc_J = TearOff.CodEntidade_PDFunc
				End If
				Return Me._CodEntidade_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property Cap_PDFunc() As JoinCondition
			Get
				If Me._Cap_PDFunc_J Is Nothing Then
					Me._Cap_PDFunc_J = TearOff.Cap_PDFunc
				End If
				Return Me._Cap_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PDFunc() As JoinCondition
			Get
				If Me._UsrAlt_PDFunc_J Is Nothing Then
					Me._UsrAlt_PDFunc_J = TearOff.UsrAlt_PDFunc
				End If
				Return Me._UsrAlt_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_PDFunc() As JoinCondition
			Get
				If Me._DataAlt_PDFunc_J Is Nothing Then
					Me._DataAlt_PDFunc_J = TearOff.DataAlt_PDFunc
				End If
				Return Me._DataAlt_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property Retencao_PDFunc() As JoinCondition
			Get
				If Me._Retencao_PDFunc_J Is Nothing Then
					Me._Retencao_PDFunc_J = TearOff.Retencao_PDFunc
				End If
				Return Me._Retencao_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property CodTv_PDFunc() As JoinCondition
			Get
				If Me._CodTv_PDFunc_J Is Nothing Then
					Me._CodTv_PDFunc_J = TearOff.CodTv_PDFunc
				End If
				Return Me._CodTv_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property CodPesFav_PDFunc() As JoinCondition
			Get
				If Me._CodPesFav_PDFunc_J Is Nothing Then
					Me._CodPesFav_PDFunc_J = TearOff.CodPesFav_PDFunc
				End If
				Return Me._CodPesFav_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property ChequeNominal_PDFunc() As JoinCondition
			Get
				If Me._ChequeNominal_PDFunc_J Is Nothing Then
					Me._ChequeNominal_PDFunc_J = TearOff.ChequeNominal_PDFunc
				End If
				Return Me._ChequeNominal_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property DiasTrab_PDFunc() As JoinCondition
			Get
				If Me._DiasTrab_PDFunc_J Is Nothing Then
					Me._DiasTrab_PDFunc_J = TearOff.DiasTrab_PDFunc
				End If
				Return Me._DiasTrab_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property CodEventoRes_PDFunc() As JoinCondition
			Get
				If Me._CodEventoRes_PDFunc_J Is Nothing Then
					Me._CodEventoRes_PDFunc_J = TearOff.CodEventoRes_PDFunc
				End If
				Return Me._CodEventoRes_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property Anexos_PDFunc() As JoinCondition
			Get
				If Me._Anexos_PDFunc_J Is Nothing Then
					Me._Anexos_PDFunc_J = TearOff.Anexos_PDFunc
				End If
				Return Me._Anexos_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property Salario_PDFunc() As JoinCondition
			Get
				If Me._Salario_PDFunc_J Is Nothing Then
					Me._Salario_PDFunc_J = TearOff.Salario_PDFunc
				End If
				Return Me._Salario_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' NumProcINSS, NumProcIRRF and NumProcFGTS differ only in their suffix. In each of them,
		''' the If test, the assignment and the Return must name the same field. A mixed-up name
		''' would return a field that this getter never fills.
		''' </summary>
		Public ReadOnly Property NumProcINSS_PDFunc() As JoinCondition
			Get
				If Me._NumProcINSS_PDFunc_J Is Nothing Then
					Me._NumProcINSS_PDFunc_J = TearOff.NumProcINSS_PDFunc
				End If
				Return Me._NumProcINSS_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property NumProcIRRF_PDFunc() As JoinCondition
			Get
				If Me._NumProcIRRF_PDFunc_J Is Nothing Then
					Me._NumProcIRRF_PDFunc_J = TearOff.NumProcIRRF_PDFunc
				End If
				Return Me._NumProcIRRF_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property NumProcFGTS_PDFunc() As JoinCondition
			Get
				If Me._NumProcFGTS_PDFunc_J Is Nothing Then
					Me._NumProcFGTS_PDFunc_J = TearOff.NumProcFGTS_PDFunc
				End If
				Return Me._NumProcFGTS_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property VerbaIrrfPlr_PDFunc() As JoinCondition
			Get
				If Me._VerbaIrrfPlr_PDFunc_J Is Nothing Then
					Me._VerbaIrrfPlr_PDFunc_J = TearOff.VerbaIrrfPlr_PDFunc
				End If
				Return Me._VerbaIrrfPlr_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property DiasHoras_PDFunc() As JoinCondition
			Get
				If Me._DiasHoras_PDFunc_J Is Nothing Then
					Me._DiasHoras_PDFunc_J = TearOff.DiasHoras_PDFunc
				End If
				Return Me._DiasHoras_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property CodIncINSS_PDFunc() As JoinCondition
			Get
				If Me._CodIncINSS_PDFunc_J Is Nothing Then
					Me._CodIncINSS_PDFunc_J = TearOff.CodIncINSS_PDFunc
				End If
				Return Me._CodIncINSS_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property CodIncIRRF_PDFunc() As JoinCondition
			Get
				If Me._CodIncIRRF_PDFunc_J Is Nothing Then
					Me._CodIncIRRF_PDFunc_J = TearOff.CodIncIRRF_PDFunc
				End If
				Return Me._CodIncIRRF_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property CodIncFGTS_PDFunc() As JoinCondition
			Get
				If Me._CodIncFGTS_PDFunc_J Is Nothing Then
					Me._CodIncFGTS_PDFunc_J = TearOff.CodIncFGTS_PDFunc
				End If
				Return Me._CodIncFGTS_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property ExtensaoDecisao_PDFunc() As JoinCondition
			Get
				If Me._ExtensaoDecisao_PDFunc_J Is Nothing Then
					Me._ExtensaoDecisao_PDFunc_J = TearOff.ExtensaoDecisao_PDFunc
				End If
				Return Me._ExtensaoDecisao_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' InicioValidade_PDFunc and TerminoValidade_PDFunc produce two independent conditions.
		''' Nothing in this class links them or checks any range between them.
		''' </summary>
		Public ReadOnly Property InicioValidade_PDFunc() As JoinCondition
			Get
				If Me._InicioValidade_PDFunc_J Is Nothing Then
					Me._InicioValidade_PDFunc_J = TearOff.InicioValidade_PDFunc
				End If
				Return Me._InicioValidade_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property TerminoValidade_PDFunc() As JoinCondition
			Get
				If Me._TerminoValidade_PDFunc_J Is Nothing Then
					Me._TerminoValidade_PDFunc_J = TearOff.TerminoValidade_PDFunc
				End If
				Return Me._TerminoValidade_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescFolha_PDFunc() As JoinCondition
			Get
				If Me._DiasTrabDescFolha_PDFunc_J Is Nothing Then
					Me._DiasTrabDescFolha_PDFunc_J = TearOff.DiasTrabDescFolha_PDFunc
				End If
				Return Me._DiasTrabDescFolha_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As JoinCondition
			Get
				If Me._DiasTrabDescAdiant_PDFunc_J Is Nothing Then
					Me._DiasTrabDescAdiant_PDFunc_J = TearOff.DiasTrabDescAdiant_PDFunc
				End If
				Return Me._DiasTrabDescAdiant_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As JoinCondition
			Get
				If Me._DiasTrabDescRescisao_PDFunc_J Is Nothing Then
					Me._DiasTrabDescRescisao_PDFunc_J = TearOff.DiasTrabDescRescisao_PDFunc
				End If
				Return Me._DiasTrabDescRescisao_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property CapEstorno_PDFunc() As JoinCondition
			Get
				If Me._CapEstorno_PDFunc_J Is Nothing Then
					Me._CapEstorno_PDFunc_J = TearOff.CapEstorno_PDFunc
				End If
				Return Me._CapEstorno_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property Observacao_PDFunc() As JoinCondition
			Get
				If Me._Observacao_PDFunc_J Is Nothing Then
					Me._Observacao_PDFunc_J = TearOff.Observacao_PDFunc
				End If
				Return Me._Observacao_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property CodEmp_PDFunc() As JoinCondition
			Get
				If Me._CodEmp_PDFunc_J Is Nothing Then
					Me._CodEmp_PDFunc_J = TearOff.CodEmp_PDFunc
				End If
				Return Me._CodEmp_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property CodEventoPonto_PDFunc() As JoinCondition
			Get
				If Me._CodEventoPonto_PDFunc_J Is Nothing Then
					Me._CodEventoPonto_PDFunc_J = TearOff.CodEventoPonto_PDFunc
				End If
				Return Me._CodEventoPonto_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property Natureza_PDFunc() As JoinCondition
			Get
				If Me._Natureza_PDFunc_J Is Nothing Then
					Me._Natureza_PDFunc_J = TearOff.Natureza_PDFunc
				End If
				Return Me._Natureza_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property Alocacao_PDFunc() As JoinCondition
			Get
				If Me._Alocacao_PDFunc_J Is Nothing Then
					Me._Alocacao_PDFunc_J = TearOff.Alocacao_PDFunc
				End If
				Return Me._Alocacao_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As JoinCondition
			Get
				If Me._AlocacaoDiasTrabDesc_PDFunc_J Is Nothing Then
					Me._AlocacaoDiasTrabDesc_PDFunc_J = TearOff.AlocacaoDiasTrabDesc_PDFunc
				End If
				Return Me._AlocacaoDiasTrabDesc_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' IncImp_PDFunc is the last column that JoinClause caches. A new column needs both a
		''' backing field and a property in this same pattern, and a TearOff member with the
		''' matching name.
		''' </summary>
		Public ReadOnly Property IncImp_PDFunc() As JoinCondition
			Get
				If Me._IncImp_PDFunc_J Is Nothing Then
					Me._IncImp_PDFunc_J = TearOff.IncImp_PDFunc
				End If
				Return Me._IncImp_PDFunc_J
			End Get
		End Property

		<ComVisible(False)>
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Wraps one JoinParameter and offers one find-or-create property per column. This
			''' object keeps no conditions of its own: both the lookup and the add go through
			''' _clause, so the conditions live in the JoinParameter's JoinConditions. The class
			''' is marked ComVisible(False), so COM interop does not expose it.
			''' </summary>
			Private _clause As JoinParameter

			''' <summary>
			''' The argument is stored as given and not checked. A Nothing clause does not fail
			''' here; it fails later with a NullReferenceException on the first property read.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				' Every property works on this stored clause, so conditions added through the
				' wrapper end up in the JoinParameter that the caller passed in.
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodProvDesc_PDFunc() As JoinCondition
				Get
					' where starts as Nothing, but both branches assign it. The getter returns
					' Nothing only if the dictionary itself holds Nothing under this key.
					Dim where As JoinCondition = Nothing
					' Reading this property changes the wrapped clause. The first read adds a
					' condition to the clause, so even just inspecting the property (for
					' example in a debugger watch) changes which conditions the clause holds.
					' Later reads find the key and return that same object, so repeated reads
					' never add a second entry under this name.
					If Me._clause.JoinConditions.ContainsKey("CodProvDesc_PDFunc") Then
						' This returns the stored entry as it is, even if other code added it with
						' a different parameter or operand, because the lookup goes only by name.
						where = Me._clause.JoinConditions("CodProvDesc_PDFunc")
					Else
						' The key tested above and the first constructor argument are the same
						' literal, and they must stay identical. If one is renamed without the
						' other, the test no longer matches the name the condition was created
						' with. Only the name and the parameter differ between properties:
						' every condition built here uses Equal, the same fixed literals, and
						' the same trailing "ProvDescFunc" string.
						where = New JoinCondition("CodProvDesc_PDFunc", _ProvDescFunc.Parameters.CodProvDesc_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						' The condition is added straight after it is created so that the next
						' read takes the ContainsKey branch. Without this call, every read
						' would build a fresh condition that the clause never sees.
						Me._clause.AddJoinCondition(where)
					End If
					' On the create path this value cannot be Nothing, because New always yields
					' an instance.
					Return where
				End Get
			End Property

			''' <summary>
			''' Trace on a fresh clause whose JoinConditions is empty: ContainsKey is False, so one
			''' condition is built and added, and the count becomes 1. A second read finds the key
			''' and returns that object, and the count stays 1.
			''' </summary>
			Public ReadOnly Property NumCapRH_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumCapRH_PDFunc") Then
						where = Me._clause.JoinConditions("NumCapRH_PDFunc")
					Else
						' Same find-or-create rule as CodProvDesc_PDFunc. Keep the literal in
						' ContainsKey, in the indexer and as the first constructor argument
						' identical, so that the entry added here is the one found next time.
						where = New JoinCondition("NumCapRH_PDFunc", _ProvDescFunc.Parameters.NumCapRH_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading Descricao_PDFunc after NumCapRH_PDFunc on the same clause adds a second,
			''' separate entry, so the count becomes 2. The properties never look at each other's
			''' keys.
			''' </summary>
			Public ReadOnly Property Descricao_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Descricao_PDFunc") Then
						where = Me._clause.JoinConditions("Descricao_PDFunc")
					Else
						' _ProvDescFunc.Parameters.Descricao_PDFunc is read only when the
						' condition is created. Later reads return the stored condition with
						' whatever parameter it was built with.
						where = New JoinCondition("Descricao_PDFunc", _ProvDescFunc.Parameters.Descricao_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Keys are compared as whole strings. "Tipo_PDFunc" and "TipoCalculo_PDFunc" share a
			''' prefix but are different keys, so reading Tipo_PDFunc first still leaves
			''' TipoCalculo_PDFunc to be created on its own first read.
			''' </summary>
			Public ReadOnly Property Tipo_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Tipo_PDFunc") Then
						where = Me._clause.JoinConditions("Tipo_PDFunc")
					Else
						where = New JoinCondition("Tipo_PDFunc", _ProvDescFunc.Parameters.Tipo_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCalculo_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("TipoCalculo_PDFunc") Then
						where = Me._clause.JoinConditions("TipoCalculo_PDFunc")
					Else
						where = New JoinCondition("TipoCalculo_PDFunc", _ProvDescFunc.Parameters.TipoCalculo_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The empty string, False and Nothing arguments are the same for every condition in
			''' this class. If a condition with other values is already stored under
			''' "QtdeValor_PDFunc", this getter returns that condition instead of building its own.
			''' </summary>
			Public ReadOnly Property QtdeValor_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("QtdeValor_PDFunc") Then
						where = Me._clause.JoinConditions("QtdeValor_PDFunc")
					Else
						where = New JoinCondition("QtdeValor_PDFunc", _ProvDescFunc.Parameters.QtdeValor_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The order in which a caller first reads these properties is the order of the
			''' AddJoinCondition calls. Reading a property again never adds it again or moves it.
			''' </summary>
			Public ReadOnly Property Porcentual_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Porcentual_PDFunc") Then
						where = Me._clause.JoinConditions("Porcentual_PDFunc")
					Else
						where = New JoinCondition("Porcentual_PDFunc", _ProvDescFunc.Parameters.Porcentual_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' No value is checked on the create path. The condition is assembled only from fixed
			''' arguments and the shared Parameters member.
			''' </summary>
			Public ReadOnly Property BaseCalculo_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("BaseCalculo_PDFunc") Then
						where = Me._clause.JoinConditions("BaseCalculo_PDFunc")
					Else
						where = New JoinCondition("BaseCalculo_PDFunc", _ProvDescFunc.Parameters.BaseCalculo_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read does a ContainsKey lookup and, on a hit, a second lookup through the
			''' indexer. A loop that reads this property many times repeats both lookups, whereas
			''' JoinClause keeps its result in a field.
			''' </summary>
			Public ReadOnly Property HoraExtraDSR_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("HoraExtraDSR_PDFunc") Then
						where = Me._clause.JoinConditions("HoraExtraDSR_PDFunc")
					Else
						where = New JoinCondition("HoraExtraDSR_PDFunc", _ProvDescFunc.Parameters.HoraExtraDSR_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDSR_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcDSR_PDFunc") Then
						where = Me._clause.JoinConditions("PorcDSR_PDFunc")
					Else
						where = New JoinCondition("PorcDSR_PDFunc", _ProvDescFunc.Parameters.PorcDSR_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The key literal, the Parameters member and the property all spell RAIS_PDFunc with
			''' the same capitals. Keep all three matching if any of them is renamed.
			''' </summary>
			Public ReadOnly Property RAIS_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("RAIS_PDFunc") Then
						where = Me._clause.JoinConditions("RAIS_PDFunc")
					Else
						where = New JoinCondition("RAIS_PDFunc", _ProvDescFunc.Parameters.RAIS_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' A property with this name also exists on JoinClause. That one caches in its own
			''' field, while this one reads and writes the wrapped JoinParameter's conditions.
			''' </summary>
			Public ReadOnly Property CategDirf_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CategDirf_PDFunc") Then
						where = Me._clause.JoinConditions("CategDirf_PDFunc")
					Else
						' Reading this property never assigns JoinClause's _CategDirf_PDFunc_J
						' field. That field changes only through the JoinClause getter of the same
						' name.
						where = New JoinCondition("CategDirf_PDFunc", _ProvDescFunc.Parameters.CategDirf_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Rescisao_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Rescisao_PDFunc") Then
						where = Me._clause.JoinConditions("Rescisao_PDFunc")
					Else
						' If AddJoinCondition throws, the exception leaves this getter. The next
						' read runs the ContainsKey test again and builds a new condition unless
						' the key was stored.
						where = New JoinCondition("Rescisao_PDFunc", _ProvDescFunc.Parameters.Rescisao_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Irrf_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Irrf_PDFunc") Then
						where = Me._clause.JoinConditions("Irrf_PDFunc")
					Else
						where = New JoinCondition("Irrf_PDFunc", _ProvDescFunc.Parameters.Irrf_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Inss_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Inss_PDFunc") Then
						where = Me._clause.JoinConditions("Inss_PDFunc")
					Else
						' Two wrappers built over the same JoinParameter share its entries. After
						' one wrapper reads Inss_PDFunc, the other wrapper's read finds the key
						' and returns that same condition without calling AddJoinCondition.
						where = New JoinCondition("Inss_PDFunc", _ProvDescFunc.Parameters.Inss_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Fgts_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Fgts_PDFunc") Then
						where = Me._clause.JoinConditions("Fgts_PDFunc")
					Else
						where = New JoinCondition("Fgts_PDFunc", _ProvDescFunc.Parameters.Fgts_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DecTerceiro_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DecTerceiro_PDFunc") Then
						where = Me._clause.JoinConditions("DecTerceiro_PDFunc")
					Else
						where = New JoinCondition("DecTerceiro_PDFunc", _ProvDescFunc.Parameters.DecTerceiro_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Ferias_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Ferias_PDFunc") Then
						where = Me._clause.JoinConditions("Ferias_PDFunc")
					Else
						where = New JoinCondition("Ferias_PDFunc", _ProvDescFunc.Parameters.Ferias_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PensaoAl_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PensaoAl_PDFunc") Then
						where = Me._clause.JoinConditions("PensaoAl_PDFunc")
					Else
						' The lookup goes through _clause on every read. If other code removes
						' this entry from JoinConditions, the next read creates and adds a fresh
						' condition.
						where = New JoinCondition("PensaoAl_PDFunc", _ProvDescFunc.Parameters.PensaoAl_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ContSindical_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ContSindical_PDFunc") Then
						where = Me._clause.JoinConditions("ContSindical_PDFunc")
					Else
						' ContSindical_PDFunc is the last column this wrapper offers. A new column
						' here needs the key literal, the constructor's name argument, the
						' Parameters member and the AddJoinCondition call, all in this same order.
						where = New JoinCondition("ContSindical_PDFunc", _ProvDescFunc.Parameters.ContSindical_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		End Class
	End Class

End Class
