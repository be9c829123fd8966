' Gives the nested TearOffJoinParameter one read-only JoinCondition property per ProvDescFunc
' column, each keyed by the column's name, so callers pick the columns of a join clause by reading
' properties. Every getter looks up its key in _clause.JoinConditions. On a miss it builds a
' condition from the same-named Parameters member, with the Equal operand and the table name
' "ProvDescFunc", registers it through AddJoinCondition and returns it. On a hit it returns the
' stored condition. _clause is the only state the getters share, so a column enters the clause
' only when its property is first read, and reading it again through that clause does not add it a
' second time. No property depends on another being read first, and any order of reads yields one
' condition per column read.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient

Partial Public MustInherit Class _ProvDescFunc
	Inherits SqlClientEntity

	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Returns the join condition for the BaseAdtoQuinz_PDFunc column and creates it on the
			''' first read. Reading the property has a side effect: the first read adds a condition
			''' to the clause, even if the caller only wanted to inspect it. Every other property in
			''' this class follows the same get-or-create steps, differing only in the key string
			''' and the Parameters member.
			''' </summary>
			Public ReadOnly Property BaseAdtoQuinz_PDFunc() As JoinCondition
				Get
					' Stays Nothing only until one of the two branches assigns it, so the getter
					' never returns Nothing while _clause is set.
					Dim where As JoinCondition = Nothing
					' The literal checked here must be the same literal passed as the condition's
					' name below and used by the indexer in the Else branch. If a rename changes
					' only one of them, the lookup misses on every read. A new condition would
					' then be built and added each time instead of the stored one being reused.
					If Not (_clause.JoinConditions.ContainsKey("BaseAdtoQuinz_PDFunc")) Then
						' Every condition in this class is built with the Equal operand, the same
						' fixed trailing arguments and the table name "ProvDescFunc". Only the
						' column key and its matching Parameters member differ between properties.
						' Parameters must expose a member with exactly the property's name for
						' each of these lines to compile.
						where = New JoinCondition("BaseAdtoQuinz_PDFunc", Parameters.BaseAdtoQuinz_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						' The condition is registered before it is returned, so later reads of
						' this property through the same clause get back this same instance. Any
						' settings a caller makes on the returned object therefore persist into
						' the later reads and into the built join.
						Me._clause.AddJoinCondition(where)
					Else
						' The indexer is reached only after ContainsKey has returned True for the
						' same key, so the lookup cannot miss here.
						where = Me._clause.JoinConditions("BaseAdtoQuinz_PDFunc")
					End If
					' Repeated reads against the same _clause yield one shared instance per
					' column. A different JoinParameter starts empty and gets its own instances.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same get-or-create steps as BaseAdtoQuinz_PDFunc, keyed by "AtInat_PDFunc". When
			''' adding a column, copy the whole block and change all three occurrences of the key
			''' together with the Parameters member.
			''' </summary>
			Public ReadOnly Property AtInat_PDFunc() As JoinCondition
				Get
					' Traced on a clause with no conditions: the first read finds no
					' "AtInat_PDFunc" key, so the If branch builds and registers a condition and
					' the clause holds one entry. A second read finds the key, takes the Else
					' branch and returns that same entry, and the count stays at one.
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("AtInat_PDFunc")) Then
						' Parameters.AtInat_PDFunc is read only here, on the first read for this
						' clause; later reads return the stored condition without touching
						' Parameters at all.
						where = New JoinCondition("AtInat_PDFunc", Parameters.AtInat_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						' The Else branch returns whatever is stored under this key, so if other
						' code registered a condition named "AtInat_PDFunc" on the clause before
						' this property was read, that condition is returned and no new one is
						' built.
						where = Me._clause.JoinConditions("AtInat_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The key "VerbaIrrf_PDFunc" is the start of the key used by VerbaIrrfPlr_PDFunc, but
			''' the two are different keys, so reading both registers two conditions and neither
			''' read satisfies the other's lookup.
			''' </summary>
			Public ReadOnly Property VerbaIrrf_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("VerbaIrrf_PDFunc")) Then
						' The table name passed last is the class name _ProvDescFunc without its
						' leading underscore, while the key carries the _PDFunc suffix shared by
						' every column key in this class.
						where = New JoinCondition("VerbaIrrf_PDFunc", Parameters.VerbaIrrf_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("VerbaIrrf_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Two reads of VerbaDec_PDFunc through the same clause return one object, so
			''' references kept from each read point to the same instance and an edit through either
			''' shows in both.
			''' </summary>
			Public ReadOnly Property VerbaDec_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("VerbaDec_PDFunc")) Then
						where = New JoinCondition("VerbaDec_PDFunc", Parameters.VerbaDec_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("VerbaDec_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaInss_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The condition reads _clause without Me while the next lines use Me._clause;
					' both name the same field. That field must be set before the getter runs,
					' because calling ContainsKey on Nothing throws a NullReferenceException
					' before any condition is added.
					If Not (_clause.JoinConditions.ContainsKey("VerbaInss_PDFunc")) Then
						where = New JoinCondition("VerbaInss_PDFunc", Parameters.VerbaInss_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("VerbaInss_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The property is ReadOnly, so a caller cannot swap the stored condition for another
			''' through it; the only way to alter the join for Fixo_PDFunc here is to change the
			''' returned instance.
			''' </summary>
			Public ReadOnly Property Fixo_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("Fixo_PDFunc")) Then
						where = New JoinCondition("Fixo_PDFunc", Parameters.Fixo_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Fixo_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Example: on an empty clause, reading ValorLimite_PDFunc, then ValorExterno_PDFunc,
			''' then ValorLimite_PDFunc again leaves two conditions. The third read takes the Else
			''' branch and returns the instance built by the first.
			''' </summary>
			Public ReadOnly Property ValorLimite_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("ValorLimite_PDFunc")) Then
						where = New JoinCondition("ValorLimite_PDFunc", Parameters.ValorLimite_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("ValorLimite_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorExterno_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("ValorExterno_PDFunc")) Then
						where = New JoinCondition("ValorExterno_PDFunc", Parameters.ValorExterno_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("ValorExterno_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' On a hit the stored instance comes back as it is: the getter neither resets its
			''' operand to Equal nor binds it again to Parameters.Instituto_PDFunc, so edits made
			''' after an earlier read survive.
			''' </summary>
			Public ReadOnly Property Instituto_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("Instituto_PDFunc")) Then
						where = New JoinCondition("Instituto_PDFunc", Parameters.Instituto_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Instituto_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' UsrCad_PDFunc and DataCad_PDFunc use separate keys, so reading one adds nothing for
			''' the other, and each must be read to put both columns in the clause.
			''' </summary>
			Public ReadOnly Property UsrCad_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("UsrCad_PDFunc")) Then
						where = New JoinCondition("UsrCad_PDFunc", Parameters.UsrCad_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("UsrCad_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("DataCad_PDFunc")) Then
						where = New JoinCondition("DataCad_PDFunc", Parameters.DataCad_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataCad_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Keyed by "CodEntidade_PDFunc". Like every property here, the condition's operand is
			''' fixed at Equal, so a caller that needs another comparison must change it on the
			''' returned instance. The change then persists for later reads through the same clause.
			''' </summary>
			Public ReadOnly Property CodEntidade_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("CodEntidade_PDFunc")) Then
						where = New JoinCondition("CodEntidade_PDFunc", Parameters.CodEntidade_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodEntidade_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Cap_PDFunc and CapEstorno_PDFunc differ only by a suffix but are separate keys, so
			''' reading this property never returns or creates the CapEstorno_PDFunc condition.
			''' </summary>
			Public ReadOnly Property Cap_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("Cap_PDFunc")) Then
						where = New JoinCondition("Cap_PDFunc", Parameters.Cap_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Cap_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' UsrAlt_PDFunc and DataAlt_PDFunc, like UsrCad_PDFunc and DataCad_PDFunc above, use
			''' four separate keys, so putting all four columns in the clause takes four reads and
			''' yields four conditions.
			''' </summary>
			Public ReadOnly Property UsrAlt_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("UsrAlt_PDFunc")) Then
						where = New JoinCondition("UsrAlt_PDFunc", Parameters.UsrAlt_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("UsrAlt_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("DataAlt_PDFunc")) Then
						where = New JoinCondition("DataAlt_PDFunc", Parameters.DataAlt_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataAlt_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Retencao_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' Example: if the clause already holds three conditions from other properties,
					' the first read of Retencao_PDFunc makes it four; every later read finds the
					' key and the count stays at four.
					If Not (_clause.JoinConditions.ContainsKey("Retencao_PDFunc")) Then
						where = New JoinCondition("Retencao_PDFunc", Parameters.Retencao_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Retencao_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The next read finds this condition only if AddJoinCondition stores it in
					' JoinConditions under the name passed first to the constructor; the
					' get-or-create steps rely on that.
					If Not (_clause.JoinConditions.ContainsKey("CodTv_PDFunc")) Then
						where = New JoinCondition("CodTv_PDFunc", Parameters.CodTv_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodTv_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesFav_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' If evaluating Parameters.CodPesFav_PDFunc or the constructor throws,
					' AddJoinCondition is never reached, so the clause gains no entry and the next
					' read repeats the attempt from the If branch.
					If Not (_clause.JoinConditions.ContainsKey("CodPesFav_PDFunc")) Then
						where = New JoinCondition("CodPesFav_PDFunc", Parameters.CodPesFav_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodPesFav_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter passes Parameters.ChequeNominal_PDFunc through without inspecting it, so
			''' whatever that member holds at the first read is what the condition is built with.
			''' </summary>
			Public ReadOnly Property ChequeNominal_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("ChequeNominal_PDFunc")) Then
						where = New JoinCondition("ChequeNominal_PDFunc", Parameters.ChequeNominal_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("ChequeNominal_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' DiasTrab_PDFunc is separate from the three DiasTrabDesc keys further down; reading
			''' it registers one condition and leaves those three unregistered.
			''' </summary>
			Public ReadOnly Property DiasTrab_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("DiasTrab_PDFunc")) Then
						where = New JoinCondition("DiasTrab_PDFunc", Parameters.DiasTrab_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DiasTrab_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' No getter here reads another property, so the getters can be called in any order and
			''' each touches only its own key in the clause.
			''' </summary>
			Public ReadOnly Property CodEventoRes_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("CodEventoRes_PDFunc")) Then
						where = New JoinCondition("CodEventoRes_PDFunc", Parameters.CodEventoRes_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodEventoRes_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("Anexos_PDFunc")) Then
						where = New JoinCondition("Anexos_PDFunc", Parameters.Anexos_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Anexos_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading Salario_PDFunc only to inspect the condition, for instance in a debugger
			''' watch, still counts as a read, so it registers the column in the clause just as a
			''' deliberate read would.
			''' </summary>
			Public ReadOnly Property Salario_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("Salario_PDFunc")) Then
						where = New JoinCondition("Salario_PDFunc", Parameters.Salario_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Salario_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' NumProcINSS_PDFunc, NumProcIRRF_PDFunc and NumProcFGTS_PDFunc are three keys, so
			''' changing the operand on the instance from one of them leaves the other two at Equal.
			''' </summary>
			Public ReadOnly Property NumProcINSS_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("NumProcINSS_PDFunc")) Then
						where = New JoinCondition("NumProcINSS_PDFunc", Parameters.NumProcINSS_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumProcINSS_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcIRRF_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("NumProcIRRF_PDFunc")) Then
						where = New JoinCondition("NumProcIRRF_PDFunc", Parameters.NumProcIRRF_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumProcIRRF_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcFGTS_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("NumProcFGTS_PDFunc")) Then
						where = New JoinCondition("NumProcFGTS_PDFunc", Parameters.NumProcFGTS_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumProcFGTS_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaIrrfPlr_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("VerbaIrrfPlr_PDFunc")) Then
						where = New JoinCondition("VerbaIrrfPlr_PDFunc", Parameters.VerbaIrrfPlr_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("VerbaIrrfPlr_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasHoras_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("DiasHoras_PDFunc")) Then
						where = New JoinCondition("DiasHoras_PDFunc", Parameters.DiasHoras_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DiasHoras_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading CodIncINSS_PDFunc does not register NumProcINSS_PDFunc, even though both
			''' keys end in INSS_PDFunc; the same holds for the IRRF and FGTS pairs.
			''' </summary>
			Public ReadOnly Property CodIncINSS_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("CodIncINSS_PDFunc")) Then
						where = New JoinCondition("CodIncINSS_PDFunc", Parameters.CodIncINSS_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodIncINSS_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncIRRF_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("CodIncIRRF_PDFunc")) Then
						where = New JoinCondition("CodIncIRRF_PDFunc", Parameters.CodIncIRRF_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodIncIRRF_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncFGTS_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("CodIncFGTS_PDFunc")) Then
						where = New JoinCondition("CodIncFGTS_PDFunc", Parameters.CodIncFGTS_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodIncFGTS_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Every read runs the ContainsKey check, so after the first read each further read of
			''' ExtensaoDecisao_PDFunc costs two lookups: ContainsKey, then the indexer in the Else
			''' branch.
			''' </summary>
			Public ReadOnly Property ExtensaoDecisao_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("ExtensaoDecisao_PDFunc")) Then
						where = New JoinCondition("ExtensaoDecisao_PDFunc", Parameters.ExtensaoDecisao_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("ExtensaoDecisao_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The two validity columns, InicioValidade_PDFunc and TerminoValidade_PDFunc, each get
			''' their own condition, and both use Equal. Reading both properties adds two separate
			''' entries to the clause.
			''' </summary>
			Public ReadOnly Property InicioValidade_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("InicioValidade_PDFunc")) Then
						where = New JoinCondition("InicioValidade_PDFunc", Parameters.InicioValidade_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("InicioValidade_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TerminoValidade_PDFunc() As JoinCondition
				Get
					' A caller that sets a different comparison on the InicioValidade_PDFunc
					' instance leaves this condition at Equal until its own instance is changed.
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("TerminoValidade_PDFunc")) Then
						where = New JoinCondition("TerminoValidade_PDFunc", Parameters.TerminoValidade_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("TerminoValidade_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' DiasTrabDescFolha_PDFunc, DiasTrabDescAdiant_PDFunc and DiasTrabDescRescisao_PDFunc
			''' share a prefix, but each is its own key, so reading all three on an empty clause
			''' registers three conditions.
			''' </summary>
			Public ReadOnly Property DiasTrabDescFolha_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("DiasTrabDescFolha_PDFunc")) Then
						where = New JoinCondition("DiasTrabDescFolha_PDFunc", Parameters.DiasTrabDescFolha_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DiasTrabDescFolha_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("DiasTrabDescAdiant_PDFunc")) Then
						where = New JoinCondition("DiasTrabDescAdiant_PDFunc", Parameters.DiasTrabDescAdiant_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DiasTrabDescAdiant_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("DiasTrabDescRescisao_PDFunc")) Then
						where = New JoinCondition("DiasTrabDescRescisao_PDFunc", Parameters.DiasTrabDescRescisao_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DiasTrabDescRescisao_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CapEstorno_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("CapEstorno_PDFunc")) Then
						where = New JoinCondition("CapEstorno_PDFunc", Parameters.CapEstorno_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CapEstorno_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Observacao_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("Observacao_PDFunc")) Then
						' The Parameters member passed here must belong to the same column.
						' Pairing the "Observacao_PDFunc" key with another column's member of the
						' same type would compile and bind this condition to that other column.
						where = New JoinCondition("Observacao_PDFunc", Parameters.Observacao_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Observacao_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmp_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("CodEmp_PDFunc")) Then
						where = New JoinCondition("CodEmp_PDFunc", Parameters.CodEmp_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodEmp_PDFunc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEventoPonto_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' CodEventoPonto_PDFunc and CodEventoRes_PDFunc share the CodEvento start but
					' are looked up as different keys, so each column needs its own read.
					If Not (_clause.JoinConditions.ContainsKey("CodEventoPonto_PDFunc")) Then
						where = New JoinCondition("CodEventoPonto_PDFunc", Parameters.CodEventoPonto_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodEventoPonto_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Once Natureza_PDFunc has been read, its condition stays in the clause; nothing in
			''' this class removes an entry.
			''' </summary>
			Public ReadOnly Property Natureza_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("Natureza_PDFunc")) Then
						where = New JoinCondition("Natureza_PDFunc", Parameters.Natureza_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Natureza_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Alocacao_PDFunc is a prefix of the next key, AlocacaoDiasTrabDesc_PDFunc; the keys
			''' are distinct, so each property creates and keeps its own condition.
			''' </summary>
			Public ReadOnly Property Alocacao_PDFunc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("Alocacao_PDFunc")) Then
						where = New JoinCondition("Alocacao_PDFunc", Parameters.Alocacao_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Alocacao_PDFunc")
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Last of the per-column properties. The keys are not checked against each other, so
			''' two properties sharing one key would return the same stored condition.
			''' </summary>
			Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As JoinCondition
				Get
					' Example: reading each of the 44 properties once on an empty clause leaves 44
					' conditions, one per key. Reading them all a second time adds none and
					' returns the same 44 instances.
					Dim where As JoinCondition = Nothing
					If Not (_clause.JoinConditions.ContainsKey("AlocacaoDiasTrabDesc_PDFunc")) Then
						where = New JoinCondition("AlocacaoDiasTrabDesc_PDFunc", Parameters.AlocacaoDiasTrabDesc_PDFunc, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("AlocacaoDiasTrabDesc_PDFunc")
					End If
					Return where
				End Get
			End Property


		End Class

	End Class

End Class
