' Supplies named equality join conditions for the ItensNotaFiscalEntProduto columns through the
' nested JoinClause.TearOffJoinParameter class, one read-only property per column. Each getter
' follows the same get-or-create path: it checks _clause.JoinConditions for its own key, returns
' the stored entry when present, and otherwise builds a JoinCondition from the matching member of
' Parameters, registers it with _clause.AddJoinCondition and returns it. All properties share the
' one _clause, so conditions pile up there as properties are first read. No call order is needed,
' but every first read changes _clause.
Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "Where Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

			''' <summary>
			''' The first read of STPis_infep inserts a condition into _clause, even when the caller
			''' discards the result. A watch window or a loop over properties that only reads them
			''' still leaves an equality condition registered for this column.
			''' </summary>
			Public ReadOnly Property STPis_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						' The literal checked here, the one read on the next line and the first
						' constructor argument below are all "STPis_infep". Every sibling property
						' keeps its three literals identical to the property name, and a copied
						' block must do the same.
						If _clause.JoinConditions.ContainsKey("STPis_infep") Then
							where = _clause.JoinConditions("STPis_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("STPis_infep", Parameters.STPis_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							' A second read takes the ContainsKey branch only if AddJoinCondition
							' stores the entry under "STPis_infep". Trace: the first read finds no
							' key, builds one condition and adds it; the second read finds the key
							' and returns that entry, so the column still has one condition.
							_clause.AddJoinCondition(where)
						End If
						
					' The same variable carries either the stored condition or the fresh one, so
					' the caller cannot tell whether this read created it.
					Return where
				End Get
			End Property

			''' <summary>
			''' After creation, later reads of STCofins_infep only fetch the entry. Nothing in this
			''' getter resets the operand or the parameter on a repeat read.
			''' </summary>
			Public ReadOnly Property STCofins_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("STCofins_infep") Then
							where = _clause.JoinConditions("STCofins_infep")
						Else
							' Every property passes the same empty string, Operand.Equal, False,
							' Nothing and table literal. Columns therefore differ only in their
							' key and in which Parameters member is used.
							where = New Talledex.UAU.DAL.JoinCondition("STCofins_infep", Parameters.STCofins_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' NumSTIcms_infep has no setter, so a caller cannot replace its condition through this
			''' property. Any other handling of the stored entry has to go through _clause.
			''' </summary>
			Public ReadOnly Property NumSTIcms_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						' Guarding the indexer with ContainsKey means the lookup on the next line
						' only runs for a key already present.
						If _clause.JoinConditions.ContainsKey("NumSTIcms_infep") Then
							where = _clause.JoinConditions("NumSTIcms_infep")
						Else
							' Whatever Parameters.NumSTIcms_infep returns goes straight into the
							' constructor without a check, so the condition holds exactly that
							' value.
							where = New Talledex.UAU.DAL.JoinCondition("NumSTIcms_infep", Parameters.NumSTIcms_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' Conditions reach _clause in the order the properties are first read. For example,
			''' reading ValTotBaseICMS_infep, then ValTotICMS_infep, then ValTotBaseICMS_infep again
			''' gives two AddJoinCondition calls, in that order.
			''' </summary>
			Public ReadOnly Property ValTotBaseICMS_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValTotBaseICMS_infep") Then
							where = _clause.JoinConditions("ValTotBaseICMS_infep")
						Else
							' The last argument ties the condition to "ItensNotaFiscalEntProduto",
							' the same literal for every column in this class.
							where = New Talledex.UAU.DAL.JoinCondition("ValTotBaseICMS_infep", Parameters.ValTotBaseICMS_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' For ValTotICMS_infep, a repeat read costs one key check and one fetch. Only the
			''' first read allocates a JoinCondition.
			''' </summary>
			Public ReadOnly Property ValTotICMS_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValTotICMS_infep") Then
							where = _clause.JoinConditions("ValTotICMS_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValTotICMS_infep", Parameters.ValTotICMS_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							' Once this call runs, ValTotICMS_infep counts among the conditions
							' held by _clause, alongside any other columns already read.
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' ValTotOutras_infep and ValTotIsenta_infep use separate keys. Reading both registers
			''' two independent conditions, each bound to its own Parameters member.
			''' </summary>
			Public ReadOnly Property ValTotOutras_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValTotOutras_infep") Then
							where = _clause.JoinConditions("ValTotOutras_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValTotOutras_infep", Parameters.ValTotOutras_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' ValTotIsenta_infep uses the same lazy path: the condition exists only after the
			''' first read, and _clause holds nothing for this column until then.
			''' </summary>
			Public ReadOnly Property ValTotIsenta_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValTotIsenta_infep") Then
							where = _clause.JoinConditions("ValTotIsenta_infep")
						Else
							' The comparison is fixed to Equal when the condition is built, so
							' this column is matched by equality unless the stored object is
							' changed elsewhere.
							where = New Talledex.UAU.DAL.JoinCondition("ValTotIsenta_infep", Parameters.ValTotIsenta_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' CodigoEAN_infep follows the get-or-create rule. The key "CodigoEAN_infep" must match
			''' the property name exactly for the ContainsKey check and the indexer to reach the
			''' entry it registers.
			''' </summary>
			Public ReadOnly Property CodigoEAN_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("CodigoEAN_infep") Then
							where = _clause.JoinConditions("CodigoEAN_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("CodigoEAN_infep", Parameters.CodigoEAN_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							' Registering before returning means a caller that reads
							' CodigoEAN_infep again gets the entry found by ContainsKey, not a
							' second new one.
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' ModalidadeBaseICMS_infep and ModalidadeBaseICMSSub_infep are distinct keys even
			''' though one name contains the other. A lookup by key treats them as two entries.
			''' </summary>
			Public ReadOnly Property ModalidadeBaseICMS_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ModalidadeBaseICMS_infep") Then
							where = _clause.JoinConditions("ModalidadeBaseICMS_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ModalidadeBaseICMS_infep", Parameters.ModalidadeBaseICMS_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading ModalidadeBaseICMSSub_infep adds its own condition. It does not reuse the
			''' one registered by ModalidadeBaseICMS_infep.
			''' </summary>
			Public ReadOnly Property ModalidadeBaseICMSSub_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ModalidadeBaseICMSSub_infep") Then
							where = _clause.JoinConditions("ModalidadeBaseICMSSub_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ModalidadeBaseICMSSub_infep", Parameters.ModalidadeBaseICMSSub_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcMargemICMSSub_infep builds its condition from
			''' Parameters.PorcMargemICMSSub_infep, matching the member name to the key as every
			''' property here does.
			''' </summary>
			Public ReadOnly Property PorcMargemICMSSub_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("PorcMargemICMSSub_infep") Then
							where = _clause.JoinConditions("PorcMargemICMSSub_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("PorcMargemICMSSub_infep", Parameters.PorcMargemICMSSub_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' For PorcReducICMSSub_infep, the ContainsKey result alone picks the branch: true
			''' returns the stored entry, false creates and registers a new one.
			''' </summary>
			Public ReadOnly Property PorcReducICMSSub_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("PorcReducICMSSub_infep") Then
							where = _clause.JoinConditions("PorcReducICMSSub_infep")
						Else
							' The fresh condition is built once per key. Later reads of
							' PorcReducICMSSub_infep never reach this line while the key stays in
							' JoinConditions.
							where = New Talledex.UAU.DAL.JoinCondition("PorcReducICMSSub_infep", Parameters.PorcReducICMSSub_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' StIPI_infep is spelled with that casing in the property, the key and the Parameters
			''' member alike. All three must stay identical when edited.
			''' </summary>
			Public ReadOnly Property StIPI_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("StIPI_infep") Then
							where = _clause.JoinConditions("StIPI_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("StIPI_infep", Parameters.StIPI_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' MotivoDesoneracaoICMS_infep behaves like its siblings. The returned JoinCondition is
			''' whatever JoinConditions holds for the key, or the one just added.
			''' </summary>
			Public ReadOnly Property MotivoDesoneracaoICMS_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("MotivoDesoneracaoICMS_infep") Then
							where = _clause.JoinConditions("MotivoDesoneracaoICMS_infep")
						Else
							' Nothing is passed in the sixth position here, as in every property
							' of this class, so no column supplies a value for that argument.
							where = New Talledex.UAU.DAL.JoinCondition("MotivoDesoneracaoICMS_infep", Parameters.MotivoDesoneracaoICMS_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' For CodNatOper_infep, the local named where holds a JoinCondition, not a
			''' where-parameter. The name carries no different meaning in this getter.
			''' </summary>
			Public ReadOnly Property CodNatOper_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("CodNatOper_infep") Then
							where = _clause.JoinConditions("CodNatOper_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("CodNatOper_infep", Parameters.CodNatOper_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' NumSTIpi_infep registers at most one condition per read, and none when the key
			''' already exists.
			''' </summary>
			Public ReadOnly Property NumSTIpi_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("NumSTIpi_infep") Then
							where = _clause.JoinConditions("NumSTIpi_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("NumSTIpi_infep", Parameters.NumSTIpi_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' NumApi_infep reads from Parameters.NumApi_infep only when creating. Once the
			''' condition exists, Parameters is not consulted again by this getter.
			''' </summary>
			Public ReadOnly Property NumApi_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("NumApi_infep") Then
							where = _clause.JoinConditions("NumApi_infep")
						Else
							' The False argument is the same for every column, so no property here
							' differs from another in that setting.
							where = New Talledex.UAU.DAL.JoinCondition("NumApi_infep", Parameters.NumApi_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' The CEST_infep key is short, but the lookup depends on exact string equality with
			''' the literal used in both the check and the constructor.
			''' </summary>
			Public ReadOnly Property CEST_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("CEST_infep") Then
							where = _clause.JoinConditions("CEST_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("CEST_infep", Parameters.CEST_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' NumCSOSN_infep and CSOSN_infep below are separate keys. Reading both leaves two
			''' conditions in _clause, one per column.
			''' </summary>
			Public ReadOnly Property NumCSOSN_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("NumCSOSN_infep") Then
							where = _clause.JoinConditions("NumCSOSN_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("NumCSOSN_infep", Parameters.NumCSOSN_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' CSOSN_infep gets its own condition from Parameters.CSOSN_infep. It is never shared
			''' with NumCSOSN_infep even though the names overlap.
			''' </summary>
			Public ReadOnly Property CSOSN_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("CSOSN_infep") Then
							where = _clause.JoinConditions("CSOSN_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("CSOSN_infep", Parameters.CSOSN_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' OrigemProduto_infep reads and writes only _clause.JoinConditions and Parameters. It
			''' keeps no field of its own, so all of its state lives in _clause.
			''' </summary>
			Public ReadOnly Property OrigemProduto_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("OrigemProduto_infep") Then
							where = _clause.JoinConditions("OrigemProduto_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("OrigemProduto_infep", Parameters.OrigemProduto_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' The PorcCreditoSimplesNacional_infep and ValCreditoSimplesNacional_infep pair use
			''' distinct keys. Reading one leaves the other absent until it is read.
			''' </summary>
			Public ReadOnly Property PorcCreditoSimplesNacional_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("PorcCreditoSimplesNacional_infep") Then
							where = _clause.JoinConditions("PorcCreditoSimplesNacional_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("PorcCreditoSimplesNacional_infep", Parameters.PorcCreditoSimplesNacional_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter returns the stored ValCreditoSimplesNacional_infep condition unchanged,
			''' without resetting its operand or parameter.
			''' </summary>
			Public ReadOnly Property ValCreditoSimplesNacional_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValCreditoSimplesNacional_infep") Then
							where = _clause.JoinConditions("ValCreditoSimplesNacional_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValCreditoSimplesNacional_infep", Parameters.ValCreditoSimplesNacional_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' The four IPI Frete properties that follow (ValBaseIPIFrete_infep, ValIPIFrete_infep,
			''' ValOutrasIPIFrete_infep, ValIsentaIPIFrete_infep) each register an independent
			''' condition. Reading all four adds four entries.
			''' </summary>
			Public ReadOnly Property ValBaseIPIFrete_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValBaseIPIFrete_infep") Then
							where = _clause.JoinConditions("ValBaseIPIFrete_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValBaseIPIFrete_infep", Parameters.ValBaseIPIFrete_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' ValIPIFrete_infep follows the same check, create and register path. Its key differs
			''' from ValBaseIPIFrete_infep only by the "Base" segment.
			''' </summary>
			Public ReadOnly Property ValIPIFrete_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValIPIFrete_infep") Then
							where = _clause.JoinConditions("ValIPIFrete_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValIPIFrete_infep", Parameters.ValIPIFrete_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' A first read of ValOutrasIPIFrete_infep calls AddJoinCondition once; any later read
			''' only reads JoinConditions.
			''' </summary>
			Public ReadOnly Property ValOutrasIPIFrete_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValOutrasIPIFrete_infep") Then
							where = _clause.JoinConditions("ValOutrasIPIFrete_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValOutrasIPIFrete_infep", Parameters.ValOutrasIPIFrete_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' ValIsentaIPIFrete_infep completes the Frete group. Its condition exists only once
			''' this property has been read at least once.
			''' </summary>
			Public ReadOnly Property ValIsentaIPIFrete_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValIsentaIPIFrete_infep") Then
							where = _clause.JoinConditions("ValIsentaIPIFrete_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValIsentaIPIFrete_infep", Parameters.ValIsentaIPIFrete_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' The Seguro group mirrors the Frete group column for column: base, value, outras and
			''' isenta, each under its own key.
			''' </summary>
			Public ReadOnly Property ValBaseIPISeguro_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValBaseIPISeguro_infep") Then
							where = _clause.JoinConditions("ValBaseIPISeguro_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValBaseIPISeguro_infep", Parameters.ValBaseIPISeguro_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' ValIPISeguro_infep returns either the entry already held under "ValIPISeguro_infep"
			''' or a new one built from Parameters.ValIPISeguro_infep.
			''' </summary>
			Public ReadOnly Property ValIPISeguro_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValIPISeguro_infep") Then
							where = _clause.JoinConditions("ValIPISeguro_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValIPISeguro_infep", Parameters.ValIPISeguro_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' The equality operand and constant arguments match the Frete and DespAcess groups, so
			''' these columns differ only by key and parameter.
			''' </summary>
			Public ReadOnly Property ValOutrasIPISeguro_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValOutrasIPISeguro_infep") Then
							where = _clause.JoinConditions("ValOutrasIPISeguro_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValOutrasIPISeguro_infep", Parameters.ValOutrasIPISeguro_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading ValIsentaIPISeguro_infep has the side effect of registering it in _clause on
			''' first access.
			''' </summary>
			Public ReadOnly Property ValIsentaIPISeguro_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValIsentaIPISeguro_infep") Then
							where = _clause.JoinConditions("ValIsentaIPISeguro_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValIsentaIPISeguro_infep", Parameters.ValIsentaIPISeguro_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' The DespAcess group repeats the same four-column layout. Each of the next four
			''' properties adds its own condition on first read.
			''' </summary>
			Public ReadOnly Property ValBaseIPIDespAcess_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValBaseIPIDespAcess_infep") Then
							where = _clause.JoinConditions("ValBaseIPIDespAcess_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValBaseIPIDespAcess_infep", Parameters.ValBaseIPIDespAcess_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' The key checked for ValIPIDespAcess_infep must stay identical to the constructor's
			''' first argument, as in every other getter.
			''' </summary>
			Public ReadOnly Property ValIPIDespAcess_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValIPIDespAcess_infep") Then
							where = _clause.JoinConditions("ValIPIDespAcess_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValIPIDespAcess_infep", Parameters.ValIPIDespAcess_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' ValOutrasIPIDespAcess_infep takes the create branch only when JoinConditions lacks
			''' its key.
			''' </summary>
			Public ReadOnly Property ValOutrasIPIDespAcess_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValOutrasIPIDespAcess_infep") Then
							where = _clause.JoinConditions("ValOutrasIPIDespAcess_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValOutrasIPIDespAcess_infep", Parameters.ValOutrasIPIDespAcess_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' ValIsentaIPIDespAcess_infep closes the DespAcess group with the same get-or-create
			''' logic.
			''' </summary>
			Public ReadOnly Property ValIsentaIPIDespAcess_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValIsentaIPIDespAcess_infep") Then
							where = _clause.JoinConditions("ValIsentaIPIDespAcess_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValIsentaIPIDespAcess_infep", Parameters.ValIsentaIPIDespAcess_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' The ValTot IPI properties use keys separate from the per-group ones above. For
			''' example, reading ValTotIPI_infep never returns the ValIPIFrete_infep condition.
			''' </summary>
			Public ReadOnly Property ValTotBaseIPI_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValTotBaseIPI_infep") Then
							where = _clause.JoinConditions("ValTotBaseIPI_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValTotBaseIPI_infep", Parameters.ValTotBaseIPI_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' For ValTotIPI_infep, the ContainsKey check prevents a second AddJoinCondition call
			''' for a key already present.
			''' </summary>
			Public ReadOnly Property ValTotIPI_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValTotIPI_infep") Then
							where = _clause.JoinConditions("ValTotIPI_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValTotIPI_infep", Parameters.ValTotIPI_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' ValTotOutrasIPI_infep and ValTotIsentaIPI_infep below register independently of
			''' ValTotOutras_infep and ValTotIsenta_infep, whose keys lack "IPI".
			''' </summary>
			Public ReadOnly Property ValTotOutrasIPI_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValTotOutrasIPI_infep") Then
							where = _clause.JoinConditions("ValTotOutrasIPI_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValTotOutrasIPI_infep", Parameters.ValTotOutrasIPI_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' ValTotIsentaIPI_infep builds from Parameters.ValTotIsentaIPI_infep, the member whose
			''' name matches its key.
			''' </summary>
			Public ReadOnly Property ValTotIsentaIPI_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ValTotIsentaIPI_infep") Then
							where = _clause.JoinConditions("ValTotIsentaIPI_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ValTotIsentaIPI_infep", Parameters.ValTotIsentaIPI_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' NumMscPlc_infep, AnoPlc_infep and ContaPlc_infep each keep their own entry. Reading
			''' all three in that order calls AddJoinCondition three times, in that order.
			''' </summary>
			Public ReadOnly Property NumMscPlc_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("NumMscPlc_infep") Then
							where = _clause.JoinConditions("NumMscPlc_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("NumMscPlc_infep", Parameters.NumMscPlc_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' AnoPlc_infep returns the stored condition on repeat reads. Only the first read
			''' touches Parameters.AnoPlc_infep.
			''' </summary>
			Public ReadOnly Property AnoPlc_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("AnoPlc_infep") Then
							where = _clause.JoinConditions("AnoPlc_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("AnoPlc_infep", Parameters.AnoPlc_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' ContaPlc_infep uses the same fixed Equal operand and table literal as its
			''' neighbours.
			''' </summary>
			Public ReadOnly Property ContaPlc_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("ContaPlc_infep") Then
							where = _clause.JoinConditions("ContaPlc_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("ContaPlc_infep", Parameters.ContaPlc_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

			''' <summary>
			''' STCBS_infep is the last column and follows the same get-or-create path. Adding a new
			''' column means copying this whole block and keeping the key, the Parameters member and
			''' the name in step.
			''' </summary>
			Public ReadOnly Property STCBS_infep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					
						If _clause.JoinConditions.ContainsKey("STCBS_infep") Then
							where = _clause.JoinConditions("STCBS_infep")
						Else
							where = New Talledex.UAU.DAL.JoinCondition("STCBS_infep", Parameters.STCBS_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
							' After this call, JoinConditions holds "STCBS_infep", so every later
							' read goes through the ContainsKey branch instead.
							_clause.AddJoinCondition(where)
						End If
						
					Return where
				End Get
			End Property

        End Class

	End Class
	#End Region

End Class
