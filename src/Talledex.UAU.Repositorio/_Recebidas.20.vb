' Supplies, on demand, one join condition per Recebidas column for a join clause that several
' properties share. Each read-only property of TearOffJoinParameter first looks its column name up
' in _clause.JoinConditions. If the name is there, it returns the condition already held. If not,
' it builds one with the same fixed defaults everywhere (Equal operand, "Recebidas" as the last
' argument) and registers it through AddJoinCondition. The properties never remove anything, so
' the conditions on _clause only grow, by one for each distinct column read, in the order of those
' first reads.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Recebidas
	Inherits SqlClientEntity

#Region "JoinClause"
	Partial Public Class JoinClause
	
	
#Region "TearOff's"
	
	Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Reading this property has a side effect. The first read adds a Tipo_Rec condition to
			''' _clause, so even inspecting it (in a watch window, by reflection, or in a loop over
			''' the properties) registers that column on the clause. Later reads take the
			''' ContainsKey branch and return the stored condition, so whatever was set on it before
			''' is kept, not reset to the defaults below.
			''' </summary>
			Public ReadOnly Property Tipo_Rec() As JoinCondition
				Get
					' Both branches assign where, so by the Return it holds either the condition
					' already kept under the key or the one created and registered just now.
					Dim where As JoinCondition
					' The check here and the add below are separate steps with no lock. First
					' reads of the same column on one _clause must not run at the same time, or
					' both may reach the Else branch and each build a condition.
					If _clause.JoinConditions.ContainsKey("Tipo_Rec") Then
						' The indexer is used only after ContainsKey has returned True for the
						' same literal, so on a single thread this lookup never asks for a key
						' that is absent.
						where = _clause.JoinConditions("Tipo_Rec")
					Else
						' The lookup above finds a stored condition only under the literal
						' "Tipo_Rec". That literal in ContainsKey, the one in the indexer, this
						' first argument and the Parameters member must always be renamed
						' together. The other arguments are the same fixed defaults in every
						' property of this class, so a change to them has to be repeated in all of
						' them to keep the columns consistent.
						where = New JoinCondition("Tipo_Rec", Parameters.Tipo_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						' Without this call the new condition would be returned to the caller but
						' never kept in _clause, so every read would build a fresh condition and
						' the clause would not include it.
						_clause.AddJoinCondition(where)
					End If
					' Whichever branch ran, the caller gets the object that _clause holds under
					' this column name, so the value read here and the condition the clause keeps
					' are the same entry.
					Return where
				End Get
			End Property

			''' <summary>
			''' This and each property below repeat the get-or-create steps of Tipo_Rec, keyed by
			''' their own column name. To add a column, copy one property whole and change all four
			''' occurrences of the name together, including the Parameters member, so the lookup key
			''' and the created condition still agree.
			''' </summary>
			Public ReadOnly Property NumParcGer_Rec() As JoinCondition
				Get
					' Worked trace on a clause with no conditions yet: read NumParcGer_Rec, then
					' Tipo_Rec, then NumParcGer_Rec again. That makes two AddJoinCondition calls,
					' and the third read takes the ContainsKey branch.
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumParcGer_Rec") Then
						' This returns the stored entry as it now stands, which may differ from
						' the defaults on the creating line below.
						where = _clause.JoinConditions("NumParcGer_Rec")
					Else
						' Parameters.NumParcGer_Rec is read only on this creating path; a read
						' that finds the key already present never touches Parameters.
						where = New JoinCondition("NumParcGer_Rec", Parameters.NumParcGer_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					' Returning where instead of looking it up again keeps the newly created
					' object and the registered one the same, even on the first read.
					Return where
				End Get
			End Property

			''' <summary>
			''' NumReceb_Rec and NumParcGer_Rec differ only inside the name, so copying one into the
			''' other must change every literal, or both properties would share one key.
			''' </summary>
			Public ReadOnly Property NumReceb_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumReceb_Rec") Then
						where = _clause.JoinConditions("NumReceb_Rec")
					Else
						where = New JoinCondition("NumReceb_Rec", Parameters.NumReceb_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Data_Rec gets the same Equal operand as the numeric columns; nothing in this getter
			''' sets a different comparison for a date-like column.
			''' </summary>
			Public ReadOnly Property Data_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Data_Rec") Then
						where = _clause.JoinConditions("Data_Rec")
					Else
						' The "" and Nothing arguments are passed unchanged for every column, so
						' no column here starts with anything but these defaults.
						where = New JoinCondition("Data_Rec", Parameters.Data_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading this property only to check whether a condition exists is not a neutral
			''' test, because a miss registers PorcentVl_Rec on the clause.
			''' </summary>
			Public ReadOnly Property PorcentVl_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("PorcentVl_Rec") Then
						where = _clause.JoinConditions("PorcentVl_Rec")
					Else
						where = New JoinCondition("PorcentVl_Rec", Parameters.PorcentVl_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Valor_Rec and ValorConf_Rec below are separate keys, so reading both registers two
			''' independent conditions.
			''' </summary>
			Public ReadOnly Property Valor_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Valor_Rec") Then
						where = _clause.JoinConditions("Valor_Rec")
					Else
						where = New JoinCondition("Valor_Rec", Parameters.Valor_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' A rename of the ValorConf_Rec literal must match the Parameters member used on the
			''' creating line, or the lookup and the created condition disagree.
			''' </summary>
			Public ReadOnly Property ValorConf_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorConf_Rec") Then
						where = _clause.JoinConditions("ValorConf_Rec")
					Else
						where = New JoinCondition("ValorConf_Rec", Parameters.ValorConf_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' VlCorrecao_Rec, VlCorrecaoConf_Rec, VlCorrecaoAtr_Rec and VlCorrecaoAtrConf_Rec
			''' share a prefix but are four distinct keys, so a slip in one suffix makes a lookup
			''' miss and adds a second condition.
			''' </summary>
			Public ReadOnly Property VlCorrecao_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlCorrecao_Rec") Then
						where = _clause.JoinConditions("VlCorrecao_Rec")
					Else
						where = New JoinCondition("VlCorrecao_Rec", Parameters.VlCorrecao_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading this property after VlCorrecao_Rec adds one more entry; the two never
			''' replace each other, because ContainsKey is checked per key.
			''' </summary>
			Public ReadOnly Property VlCorrecaoConf_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlCorrecaoConf_Rec") Then
						where = _clause.JoinConditions("VlCorrecaoConf_Rec")
					Else
						where = New JoinCondition("VlCorrecaoConf_Rec", Parameters.VlCorrecaoConf_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every property in this class, this getter has no setter to pair with it; it
			''' changes _clause only through AddJoinCondition.
			''' </summary>
			Public ReadOnly Property VlMulta_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlMulta_Rec") Then
						where = _clause.JoinConditions("VlMulta_Rec")
					Else
						where = New JoinCondition("VlMulta_Rec", Parameters.VlMulta_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' For each pair such as VlMulta_Rec and VlMultaConf_Rec, the order in which the two
			''' are first read is the order in which AddJoinCondition sees them.
			''' </summary>
			Public ReadOnly Property VlMultaConf_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlMultaConf_Rec") Then
						where = _clause.JoinConditions("VlMultaConf_Rec")
					Else
						where = New JoinCondition("VlMultaConf_Rec", Parameters.VlMultaConf_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' VlJurosParc_Rec and JurosParc_Rec further down are different literals, so each keeps
			''' its own entry on the clause.
			''' </summary>
			Public ReadOnly Property VlJurosParc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlJurosParc_Rec") Then
						where = _clause.JoinConditions("VlJurosParc_Rec")
					Else
						where = New JoinCondition("VlJurosParc_Rec", Parameters.VlJurosParc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' A read of the Conf variant on a fresh clause registers only that variant; it does
			''' not register VlJurosParc_Rec as well.
			''' </summary>
			Public ReadOnly Property VlJurosParcConf_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlJurosParcConf_Rec") Then
						where = _clause.JoinConditions("VlJurosParcConf_Rec")
					Else
						where = New JoinCondition("VlJurosParcConf_Rec", Parameters.VlJurosParcConf_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' VlJuros_Rec is matched by its exact literal, so an entry kept under VlJurosParc_Rec
			''' or VlJurosConf_Rec does not satisfy this lookup.
			''' </summary>
			Public ReadOnly Property VlJuros_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlJuros_Rec") Then
						where = _clause.JoinConditions("VlJuros_Rec")
					Else
						where = New JoinCondition("VlJuros_Rec", Parameters.VlJuros_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same get-or-create steps as above; the only column-specific parts are the three
			''' literals and the Parameters member.
			''' </summary>
			Public ReadOnly Property VlJurosConf_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlJurosConf_Rec") Then
						where = _clause.JoinConditions("VlJurosConf_Rec")
					Else
						where = New JoinCondition("VlJurosConf_Rec", Parameters.VlJurosConf_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' VlDesconto_Rec and VlrDescAdiant_Rec both register separate entries; their differing
			''' prefixes keep them from colliding.
			''' </summary>
			Public ReadOnly Property VlDesconto_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlDesconto_Rec") Then
						where = _clause.JoinConditions("VlDesconto_Rec")
					Else
						where = New JoinCondition("VlDesconto_Rec", Parameters.VlDesconto_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' A second read of VlDescontoConf_Rec in the same clause makes no new condition and
			''' leaves the count of entries unchanged.
			''' </summary>
			Public ReadOnly Property VlDescontoConf_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlDescontoConf_Rec") Then
						where = _clause.JoinConditions("VlDescontoConf_Rec")
					Else
						where = New JoinCondition("VlDescontoConf_Rec", Parameters.VlDescontoConf_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' VlAcresConf_Rec comes before VlAcres_Rec here, unlike the other value pairs, but
			''' each property registers only its own entry, so source order has no effect on the
			''' clause.
			''' </summary>
			Public ReadOnly Property VlAcresConf_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlAcresConf_Rec") Then
						where = _clause.JoinConditions("VlAcresConf_Rec")
					Else
						where = New JoinCondition("VlAcresConf_Rec", Parameters.VlAcresConf_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' If code reads VlAcres_Rec then VlAcresConf_Rec on an empty clause, the entries are
			''' added in that read order, whatever their order in this file.
			''' </summary>
			Public ReadOnly Property VlAcres_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlAcres_Rec") Then
						where = _clause.JoinConditions("VlAcres_Rec")
					Else
						where = New JoinCondition("VlAcres_Rec", Parameters.VlAcres_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The default Equal operand applies to Status_Rec as well; this getter sets no other
			''' comparison.
			''' </summary>
			Public ReadOnly Property Status_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Status_Rec") Then
						where = _clause.JoinConditions("Status_Rec")
					Else
						where = New JoinCondition("Status_Rec", Parameters.Status_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' User_Rec and UserDesc_Rec are distinct keys, so the shorter name is not found by a
			''' lookup for the longer one, nor the reverse.
			''' </summary>
			Public ReadOnly Property User_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("User_Rec") Then
						where = _clause.JoinConditions("User_Rec")
					Else
						where = New JoinCondition("User_Rec", Parameters.User_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same steps as User_Rec above, keyed by UserDesc_Rec; changing this literal alone
			''' would create a condition that later reads under the old key cannot find.
			''' </summary>
			Public ReadOnly Property UserDesc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("UserDesc_Rec") Then
						where = _clause.JoinConditions("UserDesc_Rec")
					Else
						where = New JoinCondition("UserDesc_Rec", Parameters.UserDesc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' OrigParc_Rec follows the shared pattern with no column-specific behavior beyond its
			''' name and Parameters member.
			''' </summary>
			Public ReadOnly Property OrigParc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("OrigParc_Rec") Then
						where = _clause.JoinConditions("OrigParc_Rec")
					Else
						where = New JoinCondition("OrigParc_Rec", Parameters.OrigParc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' DataVenci_Rec is keyed independently of Data_Rec and DtParc_Rec, so a condition on
			''' one date column adds nothing for the others.
			''' </summary>
			Public ReadOnly Property DataVenci_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataVenci_Rec") Then
						where = _clause.JoinConditions("DataVenci_Rec")
					Else
						where = New JoinCondition("DataVenci_Rec", Parameters.DataVenci_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The "Recebidas" argument is the same literal here as in every other property, so
			''' renaming it means changing each creating line in this class.
			''' </summary>
			Public ReadOnly Property Cliente_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Cliente_Rec") Then
						where = _clause.JoinConditions("Cliente_Rec")
					Else
						where = New JoinCondition("Cliente_Rec", Parameters.Cliente_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' First read registers EParte_Rec; later reads return the stored entry without
			''' building a second condition.
			''' </summary>
			Public ReadOnly Property EParte_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("EParte_Rec") Then
						where = _clause.JoinConditions("EParte_Rec")
					Else
						where = New JoinCondition("EParte_Rec", Parameters.EParte_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' JurosParc_Rec is a separate key from VlJurosParc_Rec above; reading both adds two
			''' entries.
			''' </summary>
			Public ReadOnly Property JurosParc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("JurosParc_Rec") Then
						where = _clause.JoinConditions("JurosParc_Rec")
					Else
						where = New JoinCondition("JurosParc_Rec", Parameters.JurosParc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same get-or-create steps; only the ComoParc_Rec literals and the matching Parameters
			''' member are specific to this column.
			''' </summary>
			Public ReadOnly Property ComoParc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ComoParc_Rec") Then
						where = _clause.JoinConditions("ComoParc_Rec")
					Else
						where = New JoinCondition("ComoParc_Rec", Parameters.ComoParc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' IdxReaj_Rec and GrupoIdx_Rec both contain Idx but are unrelated keys in this lookup.
			''' </summary>
			Public ReadOnly Property IdxReaj_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("IdxReaj_Rec") Then
						where = _clause.JoinConditions("IdxReaj_Rec")
					Else
						where = New JoinCondition("IdxReaj_Rec", Parameters.IdxReaj_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' AmortParc_Rec follows the shared pattern; the lookup key and the created condition's
			''' name are the same literal.
			''' </summary>
			Public ReadOnly Property AmortParc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("AmortParc_Rec") Then
						where = _clause.JoinConditions("AmortParc_Rec")
					Else
						where = New JoinCondition("AmortParc_Rec", Parameters.AmortParc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' BegEndParc_Rec is registered only when first read; until then the clause has no
			''' entry for it.
			''' </summary>
			Public ReadOnly Property BegEndParc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("BegEndParc_Rec") Then
						where = _clause.JoinConditions("BegEndParc_Rec")
					Else
						where = New JoinCondition("BegEndParc_Rec", Parameters.BegEndParc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' DtIdxParc_Rec, DtJurParc_Rec and DtParc_Rec are three keys differing in the middle,
			''' so each literal must be checked as a whole when copying.
			''' </summary>
			Public ReadOnly Property DtIdxParc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DtIdxParc_Rec") Then
						where = _clause.JoinConditions("DtIdxParc_Rec")
					Else
						where = New JoinCondition("DtIdxParc_Rec", Parameters.DtIdxParc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same steps as DtIdxParc_Rec above, with DtJurParc_Rec in all three literal
			''' positions.
			''' </summary>
			Public ReadOnly Property DtJurParc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DtJurParc_Rec") Then
						where = _clause.JoinConditions("DtJurParc_Rec")
					Else
						where = New JoinCondition("DtJurParc_Rec", Parameters.DtJurParc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Cap_Rec is a prefix of several later keys such as CapJuros_Rec, but the lookup
			''' compares whole keys, so a Cap_Rec entry never answers for them.
			''' </summary>
			Public ReadOnly Property Cap_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Cap_Rec") Then
						where = _clause.JoinConditions("Cap_Rec")
					Else
						where = New JoinCondition("Cap_Rec", Parameters.Cap_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' TotParc_Rec uses the same fixed defaults as every other column; any per-column
			''' difference would have to be set on the returned condition.
			''' </summary>
			Public ReadOnly Property TotParc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("TotParc_Rec") Then
						where = _clause.JoinConditions("TotParc_Rec")
					Else
						where = New JoinCondition("TotParc_Rec", Parameters.TotParc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' DtParc_Rec is matched by its exact literal only, so entries for other date columns
			''' do not satisfy this lookup.
			''' </summary>
			Public ReadOnly Property DtParc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DtParc_Rec") Then
						where = _clause.JoinConditions("DtParc_Rec")
					Else
						where = New JoinCondition("DtParc_Rec", Parameters.DtParc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' ValorResiduo_Rec has its own key, separate from Valor_Rec and ValorConf_Rec.
			''' </summary>
			Public ReadOnly Property ValorResiduo_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorResiduo_Rec") Then
						where = _clause.JoinConditions("ValorResiduo_Rec")
					Else
						where = New JoinCondition("ValorResiduo_Rec", Parameters.ValorResiduo_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' GrupoIdx_Rec and GrupoParc_Rec below share the Grupo prefix but register separate
			''' conditions.
			''' </summary>
			Public ReadOnly Property GrupoIdx_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("GrupoIdx_Rec") Then
						where = _clause.JoinConditions("GrupoIdx_Rec")
					Else
						where = New JoinCondition("GrupoIdx_Rec", Parameters.GrupoIdx_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same get-or-create steps, keyed by GrupoParc_Rec.
			''' </summary>
			Public ReadOnly Property GrupoParc_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("GrupoParc_Rec") Then
						where = _clause.JoinConditions("GrupoParc_Rec")
					Else
						where = New JoinCondition("GrupoParc_Rec", Parameters.GrupoParc_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' DtCalReaj_Rec is added to _clause on first read, like every other column here.
			''' </summary>
			Public ReadOnly Property DtCalReaj_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DtCalReaj_Rec") Then
						where = _clause.JoinConditions("DtCalReaj_Rec")
					Else
						where = New JoinCondition("DtCalReaj_Rec", Parameters.DtCalReaj_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' VlrDescAdiant_Rec starts with Vlr rather than Vl, unlike the other value columns;
			''' the literal must be kept exactly as it is in all three places and in the Parameters
			''' member.
			''' </summary>
			Public ReadOnly Property VlrDescAdiant_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlrDescAdiant_Rec") Then
						where = _clause.JoinConditions("VlrDescAdiant_Rec")
					Else
						where = New JoinCondition("VlrDescAdiant_Rec", Parameters.VlrDescAdiant_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The Conf variant comes before its base column here, as with VlAcres; the order in
			''' this file does not affect the clause.
			''' </summary>
			Public ReadOnly Property VlCorrecaoAtrConf_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlCorrecaoAtrConf_Rec") Then
						where = _clause.JoinConditions("VlCorrecaoAtrConf_Rec")
					Else
						where = New JoinCondition("VlCorrecaoAtrConf_Rec", Parameters.VlCorrecaoAtrConf_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading VlCorrecaoAtr_Rec after VlCorrecaoAtrConf_Rec adds a second entry, because
			''' the two keys differ.
			''' </summary>
			Public ReadOnly Property VlCorrecaoAtr_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlCorrecaoAtr_Rec") Then
						where = _clause.JoinConditions("VlCorrecaoAtr_Rec")
					Else
						where = New JoinCondition("VlCorrecaoAtr_Rec", Parameters.VlCorrecaoAtr_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' CapCorrecaoAtr_Rec starts a run of Cap-prefixed columns, each with its own key and
			''' its own entry on _clause.
			''' </summary>
			Public ReadOnly Property CapCorrecaoAtr_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapCorrecaoAtr_Rec") Then
						where = _clause.JoinConditions("CapCorrecaoAtr_Rec")
					Else
						where = New JoinCondition("CapCorrecaoAtr_Rec", Parameters.CapCorrecaoAtr_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' CapJuros_Rec and CapJurosAtr_Rec are distinct keys, so the shorter one is not found
			''' by a lookup for the longer.
			''' </summary>
			Public ReadOnly Property CapJuros_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapJuros_Rec") Then
						where = _clause.JoinConditions("CapJuros_Rec")
					Else
						where = New JoinCondition("CapJuros_Rec", Parameters.CapJuros_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' CapCorrecao_Rec is keyed separately from CapCorrecaoAtr_Rec above; reading both
			''' registers two conditions.
			''' </summary>
			Public ReadOnly Property CapCorrecao_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapCorrecao_Rec") Then
						where = _clause.JoinConditions("CapCorrecao_Rec")
					Else
						where = New JoinCondition("CapCorrecao_Rec", Parameters.CapCorrecao_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same steps as the other Cap columns, with CapMulta_Rec in every literal position.
			''' </summary>
			Public ReadOnly Property CapMulta_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapMulta_Rec") Then
						where = _clause.JoinConditions("CapMulta_Rec")
					Else
						where = New JoinCondition("CapMulta_Rec", Parameters.CapMulta_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Last column in this class; an added column can follow it by copying this property
			''' and changing every occurrence of the name.
			''' </summary>
			Public ReadOnly Property CapJurosAtr_Rec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapJurosAtr_Rec") Then
						where = _clause.JoinConditions("CapJurosAtr_Rec")
					Else
						where = New JoinCondition("CapJurosAtr_Rec", Parameters.CapJurosAtr_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


		End Class
#End Region


	End Class
#End Region

End Class
