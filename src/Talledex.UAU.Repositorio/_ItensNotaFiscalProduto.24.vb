' Supplies equality join conditions for single columns of the ItensNotaFiscalProduto entity
' through read-only properties of the nested TearOffJoinParameter class. Each getter looks in the
' JoinConditions collection of the shared _clause object for an entry under its column name and
' returns it when present. Otherwise it builds a JoinCondition from the matching Parameters member
' with the Equal operand, registers it with AddJoinCondition and returns it. Because every getter
' writes into the same _clause, merely reading a property changes the clause, and repeated reads
' of one property give back the single registered condition.
Imports Talledex.UAU.DAL

#Region "ItensNotaFiscalProduto"

Partial Public MustInherit Class _ItensNotaFiscalProduto
	Inherits SqlClientEntity

#Region "Join Clause"
	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Get-or-create accessor for ValOutras_infp: the first read registers a condition on
			''' the clause, and later reads return that same object, so settings a caller makes on
			''' it stay with the clause.
			''' </summary>
			Public ReadOnly Property ValOutras_infp() As JoinCondition
				Get
					' The lookup uses the same literal that is passed as the condition's name
					' below; a rename must change both, or the lookup would miss the stored entry
					' and every read would take the create branch again.
					If Me._clause.JoinConditions.ContainsKey("ValOutras_infp") Then
						Return Me._clause.JoinConditions("ValOutras_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValOutras_infp", Parameters.ValOutras_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						' Registering before returning is what sends the next read down the cached
						' branch; returning without it would hand out a condition that the clause
						' does not hold.
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Trace for ValIsenta_infp: the first read finds no such key, then builds and adds one
			''' condition; a second read finds the key and returns that instance, so the clause
			''' keeps one entry for this column.
			''' </summary>
			Public ReadOnly Property ValIsenta_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValIsenta_infp") Then
						Return Me._clause.JoinConditions("ValIsenta_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValIsenta_infp", Parameters.ValIsenta_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Reading NCM_infp, even just to inspect it, adds a condition to the clause on first
			''' access; the getter has this side effect although the property is ReadOnly.
			''' </summary>
			Public ReadOnly Property NCM_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NCM_infp") Then
						Return Me._clause.JoinConditions("NCM_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("NCM_infp", Parameters.NCM_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' ReadOnly here only means there is no setter; the ExTIPI_infp condition returned is
			''' the live object held by the clause, so changes made to it affect the clause.
			''' </summary>
			Public ReadOnly Property ExTIPI_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ExTIPI_infp") Then
						Return Me._clause.JoinConditions("ExTIPI_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ExTIPI_infp", Parameters.ExTIPI_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property CFOP_infp() As JoinCondition
				Get
					' An existing entry wins: if a CFOP_infp condition is already in the clause,
					' whatever path added it, it is returned unchanged and no new one is built.
					If Me._clause.JoinConditions.ContainsKey("CFOP_infp") Then
						Return Me._clause.JoinConditions("CFOP_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("CFOP_infp", Parameters.CFOP_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property IVA_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("IVA_infp") Then
						Return Me._clause.JoinConditions("IVA_infp")
					Else
						' Every condition in this class starts from the same fixed constructor
						' arguments; only the name and the Parameters member differ, here
						' IVA_infp.
						Dim where As JoinCondition = New JoinCondition("IVA_infp", Parameters.IVA_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Creation order in DebitaIPI_infp is construct, add, then return, so the caller and
			''' the clause share one instance rather than two copies.
			''' </summary>
			Public ReadOnly Property DebitaIPI_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DebitaIPI_infp") Then
						Return Me._clause.JoinConditions("DebitaIPI_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("DebitaIPI_infp", Parameters.DebitaIPI_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property PorcReducIPI_infp() As JoinCondition
				Get
					' The indexer is reached only after ContainsKey has found PorcReducIPI_infp,
					' so this read cannot fail for a missing key.
					If Me._clause.JoinConditions.ContainsKey("PorcReducIPI_infp") Then
						Return Me._clause.JoinConditions("PorcReducIPI_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("PorcReducIPI_infp", Parameters.PorcReducIPI_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' The key string, the Parameters member and the property name all read
			''' ValBaseIPI_infp; keep all three aligned when adding or renaming a column.
			''' </summary>
			Public ReadOnly Property ValBaseIPI_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValBaseIPI_infp") Then
						Return Me._clause.JoinConditions("ValBaseIPI_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValBaseIPI_infp", Parameters.ValBaseIPI_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Two reads of ValOutrasIPI_infp in a row return the same reference: the first creates
			''' and registers it, the second comes from JoinConditions.
			''' </summary>
			Public ReadOnly Property ValOutrasIPI_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValOutrasIPI_infp") Then
						Return Me._clause.JoinConditions("ValOutrasIPI_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValOutrasIPI_infp", Parameters.ValOutrasIPI_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValIsentaIPI_infp() As JoinCondition
				Get
					' No member of this class removes conditions, so once ValIsentaIPI_infp is
					' added it stays in the clause for the clause's lifetime.
					If Me._clause.JoinConditions.ContainsKey("ValIsentaIPI_infp") Then
						Return Me._clause.JoinConditions("ValIsentaIPI_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValIsentaIPI_infp", Parameters.ValIsentaIPI_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' ValFrete_infp, like every accessor here, needs _clause to be set before first use,
			''' since both branches dereference it.
			''' </summary>
			Public ReadOnly Property ValFrete_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValFrete_infp") Then
						Return Me._clause.JoinConditions("ValFrete_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValFrete_infp", Parameters.ValFrete_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValSeguro_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValSeguro_infp") Then
						Return Me._clause.JoinConditions("ValSeguro_infp")
					Else
						' Parameters.ValSeguro_infp is passed as the condition's parameter; the
						' literal ItensNotaFiscalProduto tags it with this entity's name.
						Dim where As JoinCondition = New JoinCondition("ValSeguro_infp", Parameters.ValSeguro_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for ValDespAcess_infp; callers that only need to test whether the condition
			''' exists should check JoinConditions directly, because reading this property creates
			''' it.
			''' </summary>
			Public ReadOnly Property ValDespAcess_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValDespAcess_infp") Then
						Return Me._clause.JoinConditions("ValDespAcess_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValDespAcess_infp", Parameters.ValDespAcess_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' The Equal operand is fixed at creation for ValDesconto_infp; a cached entry is
			''' returned as stored, without resetting its operand.
			''' </summary>
			Public ReadOnly Property ValDesconto_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValDesconto_infp") Then
						Return Me._clause.JoinConditions("ValDesconto_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValDesconto_infp", Parameters.ValDesconto_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValBaseICMSFrete_infp() As JoinCondition
				Get
					' Cache hit path for ValBaseICMSFrete_infp: the stored object is returned, not
					' a fresh copy.
					If Me._clause.JoinConditions.ContainsKey("ValBaseICMSFrete_infp") Then
						Return Me._clause.JoinConditions("ValBaseICMSFrete_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValBaseICMSFrete_infp", Parameters.ValBaseICMSFrete_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for ValICMSFrete_infp; its key differs from ValBaseICMSFrete_infp, so the
			''' two columns keep separate entries in the clause.
			''' </summary>
			Public ReadOnly Property ValICMSFrete_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValICMSFrete_infp") Then
						Return Me._clause.JoinConditions("ValICMSFrete_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValICMSFrete_infp", Parameters.ValICMSFrete_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValOutrasFrete_infp() As JoinCondition
				Get
					' The check guards against registering ValOutrasFrete_infp twice when the
					' property is read more than once.
					If Me._clause.JoinConditions.ContainsKey("ValOutrasFrete_infp") Then
						Return Me._clause.JoinConditions("ValOutrasFrete_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValOutrasFrete_infp", Parameters.ValOutrasFrete_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for ValIsentaFrete_infp, following the same lookup-then-create sequence
			''' driven by the shared _clause.
			''' </summary>
			Public ReadOnly Property ValIsentaFrete_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValIsentaFrete_infp") Then
						Return Me._clause.JoinConditions("ValIsentaFrete_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValIsentaFrete_infp", Parameters.ValIsentaFrete_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValBaseICMSSeguro_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValBaseICMSSeguro_infp") Then
						Return Me._clause.JoinConditions("ValBaseICMSSeguro_infp")
					Else
						' ValBaseICMSSeguro_infp is created only on demand, so columns that are
						' never read add nothing to the join.
						Dim where As JoinCondition = New JoinCondition("ValBaseICMSSeguro_infp", Parameters.ValBaseICMSSeguro_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for ValICMSSeguro_infp; the first read decides its initial arguments, and
			''' any later read reuses them.
			''' </summary>
			Public ReadOnly Property ValICMSSeguro_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValICMSSeguro_infp") Then
						Return Me._clause.JoinConditions("ValICMSSeguro_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValICMSSeguro_infp", Parameters.ValICMSSeguro_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValOutrasSeguro_infp() As JoinCondition
				Get
					' The order in which accessors are first read is the order in which their
					' conditions are passed to AddJoinCondition; for ValOutrasSeguro_infp that is
					' its first read.
					If Me._clause.JoinConditions.ContainsKey("ValOutrasSeguro_infp") Then
						Return Me._clause.JoinConditions("ValOutrasSeguro_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValOutrasSeguro_infp", Parameters.ValOutrasSeguro_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for ValIsentaSeguro_infp, keyed by its exact column name within
			''' JoinConditions.
			''' </summary>
			Public ReadOnly Property ValIsentaSeguro_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValIsentaSeguro_infp") Then
						Return Me._clause.JoinConditions("ValIsentaSeguro_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValIsentaSeguro_infp", Parameters.ValIsentaSeguro_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValBaseICMSDespAcess_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValBaseICMSDespAcess_infp") Then
						Return Me._clause.JoinConditions("ValBaseICMSDespAcess_infp")
					Else
						' The Parameters member must match the column named in the first argument;
						' pairing ValBaseICMSDespAcess_infp with another member would build a
						' condition whose name and parameter disagree.
						Dim where As JoinCondition = New JoinCondition("ValBaseICMSDespAcess_infp", Parameters.ValBaseICMSDespAcess_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for ValICMSDespAcess_infp; its result is the same object on each read after
			''' the first.
			''' </summary>
			Public ReadOnly Property ValICMSDespAcess_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValICMSDespAcess_infp") Then
						Return Me._clause.JoinConditions("ValICMSDespAcess_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValICMSDespAcess_infp", Parameters.ValICMSDespAcess_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValOutrasDespAcess_infp() As JoinCondition
				Get
					' Only the else branch changes the clause; when ValOutrasDespAcess_infp is
					' already present, the getter reads without writing.
					If Me._clause.JoinConditions.ContainsKey("ValOutrasDespAcess_infp") Then
						Return Me._clause.JoinConditions("ValOutrasDespAcess_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValOutrasDespAcess_infp", Parameters.ValOutrasDespAcess_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for ValIsentaDespAcess_infp; like its neighbours it returns a non-empty
			''' result on both branches.
			''' </summary>
			Public ReadOnly Property ValIsentaDespAcess_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValIsentaDespAcess_infp") Then
						Return Me._clause.JoinConditions("ValIsentaDespAcess_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValIsentaDespAcess_infp", Parameters.ValIsentaDespAcess_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValBaseICMSSub_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValBaseICMSSub_infp") Then
						Return Me._clause.JoinConditions("ValBaseICMSSub_infp")
					Else
						' The condition for ValBaseICMSSub_infp is added to the clause before the
						' caller gets it, so it is registered even if the caller discards the
						' return value.
						Dim where As JoinCondition = New JoinCondition("ValBaseICMSSub_infp", Parameters.ValBaseICMSSub_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for ValICMSSub_infp; distinct from ValBaseICMSSub_infp and
			''' PorcICMSSub_infp, each keyed on its own literal.
			''' </summary>
			Public ReadOnly Property ValICMSSub_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValICMSSub_infp") Then
						Return Me._clause.JoinConditions("ValICMSSub_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValICMSSub_infp", Parameters.ValICMSSub_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property PorcICMSSub_infp() As JoinCondition
				Get
					' PorcICMSSub_infp found here means an earlier read or another path already
					' registered it; the stored instance is returned.
					If Me._clause.JoinConditions.ContainsKey("PorcICMSSub_infp") Then
						Return Me._clause.JoinConditions("PorcICMSSub_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("PorcICMSSub_infp", Parameters.PorcICMSSub_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for Tipo_infp, built with the same fixed operand and entity tag as the
			''' other columns.
			''' </summary>
			Public ReadOnly Property Tipo_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Tipo_infp") Then
						Return Me._clause.JoinConditions("Tipo_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("Tipo_infp", Parameters.Tipo_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property NumSTPis_infp() As JoinCondition
				Get
					' Lookup for NumSTPis_infp; a missing key falls through to creation rather
					' than returning Nothing.
					If Me._clause.JoinConditions.ContainsKey("NumSTPis_infp") Then
						Return Me._clause.JoinConditions("NumSTPis_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("NumSTPis_infp", Parameters.NumSTPis_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for NumSTCofins_infp; a second read does not call AddJoinCondition again.
			''' </summary>
			Public ReadOnly Property NumSTCofins_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NumSTCofins_infp") Then
						Return Me._clause.JoinConditions("NumSTCofins_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("NumSTCofins_infp", Parameters.NumSTCofins_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValBasePisDebito_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValBasePisDebito_infp") Then
						Return Me._clause.JoinConditions("ValBasePisDebito_infp")
					Else
						' ValBasePisDebito_infp is keyed separately from ValBaseCofinsDebito_infp,
						' so the two can sit side by side in the clause.
						Dim where As JoinCondition = New JoinCondition("ValBasePisDebito_infp", Parameters.ValBasePisDebito_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for PorcPisDebito_infp, returning the clause's own condition object.
			''' </summary>
			Public ReadOnly Property PorcPisDebito_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("PorcPisDebito_infp") Then
						Return Me._clause.JoinConditions("PorcPisDebito_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("PorcPisDebito_infp", Parameters.PorcPisDebito_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' For ValPisDebito_infp, reading the property is enough to register the condition; no
			''' separate add call is needed.
			''' </summary>
			Public ReadOnly Property ValPisDebito_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValPisDebito_infp") Then
						Return Me._clause.JoinConditions("ValPisDebito_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValPisDebito_infp", Parameters.ValPisDebito_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValBaseCofinsDebito_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValBaseCofinsDebito_infp") Then
						Return Me._clause.JoinConditions("ValBaseCofinsDebito_infp")
					Else
						' Creation for ValBaseCofinsDebito_infp uses
						' Parameters.ValBaseCofinsDebito_infp together with the literal of the
						' same name.
						Dim where As JoinCondition = New JoinCondition("ValBaseCofinsDebito_infp", Parameters.ValBaseCofinsDebito_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for PorcCofinsDebito_infp; cached after the first read.
			''' </summary>
			Public ReadOnly Property PorcCofinsDebito_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("PorcCofinsDebito_infp") Then
						Return Me._clause.JoinConditions("PorcCofinsDebito_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("PorcCofinsDebito_infp", Parameters.PorcCofinsDebito_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ValCofinsDebito_infp() As JoinCondition
				Get
					' The existence test on ValCofinsDebito_infp keeps the clause from receiving
					' duplicate entries under one name.
					If Me._clause.JoinConditions.ContainsKey("ValCofinsDebito_infp") Then
						Return Me._clause.JoinConditions("ValCofinsDebito_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ValCofinsDebito_infp", Parameters.ValCofinsDebito_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for CodigoEAN_infp; the returned object can be changed in place and the
			''' clause sees the change.
			''' </summary>
			Public ReadOnly Property CodigoEAN_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodigoEAN_infp") Then
						Return Me._clause.JoinConditions("CodigoEAN_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("CodigoEAN_infp", Parameters.CodigoEAN_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property ModalidadeBaseICMS_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ModalidadeBaseICMS_infp") Then
						Return Me._clause.JoinConditions("ModalidadeBaseICMS_infp")
					Else
						' ModalidadeBaseICMS_infp is created with the same arguments as
						' ModalidadeBaseICMSSub_infp except its name and Parameters member.
						Dim where As JoinCondition = New JoinCondition("ModalidadeBaseICMS_infp", Parameters.ModalidadeBaseICMS_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Accessor for ModalidadeBaseICMSSub_infp; its key must stay distinct from
			''' ModalidadeBaseICMS_infp, or the two would share one entry.
			''' </summary>
			Public ReadOnly Property ModalidadeBaseICMSSub_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ModalidadeBaseICMSSub_infp") Then
						Return Me._clause.JoinConditions("ModalidadeBaseICMSSub_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("ModalidadeBaseICMSSub_infp", Parameters.ModalidadeBaseICMSSub_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property PorcMargemICMSSub_infp() As JoinCondition
				Get
					' First read of PorcMargemICMSSub_infp registers it; later reads of the same
					' TearOffJoinParameter return the registered object.
					If Me._clause.JoinConditions.ContainsKey("PorcMargemICMSSub_infp") Then
						Return Me._clause.JoinConditions("PorcMargemICMSSub_infp")
					Else
						Dim where As JoinCondition = New JoinCondition("PorcMargemICMSSub_infp", Parameters.PorcMargemICMSSub_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Public ReadOnly Property PorcReducICMSSub_infp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("PorcReducICMSSub_infp") Then
						Return Me._clause.JoinConditions("PorcReducICMSSub_infp")
					Else
						' Last accessor in this class: PorcReducICMSSub_infp follows the same
						' construct, add, return sequence, so it adds one entry to the clause on
						' first read.
						Dim where As JoinCondition = New JoinCondition("PorcReducICMSSub_infp", Parameters.PorcReducICMSSub_infp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

		End Class

	End Class

#End Region	'Join Clause

End Class

#End Region	'ItensNotaFiscalProduto	
