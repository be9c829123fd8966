' Builds equality join conditions for the columns listed in _ProvDesc.Parameters, with one
' read-only property per column on the TearOffJoinParameter nested in JoinClause. Every getter
' takes the same path. It looks up its column's name in the JoinConditions of the shared _clause
' and returns the stored condition on a hit. On a miss it builds a condition from the matching
' Parameters member with the Equal operand, adds it to _clause and returns it. All properties
' write into that one collection, so reading any mix of them leaves one entry per distinct column
' read. _clause must be assigned before the first read.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDesc
	Inherits SqlClientEntity
	
#Region "Clauses"

#Region "JoinParameter"

		Partial Public Class JoinClause

            Partial Public Class TearOffJoinParameter

                ''' <summary>
                ''' Every property below reads and writes this join's JoinConditions through this
                ''' field. It must therefore hold a JoinParameter before any of them is read. If it
                ''' is Nothing, each getter throws a NullReferenceException on its first line.
                ''' </summary>
                Private _clause as JoinParameter

			''' <summary>
			''' Each property in this class works the same way for one column. The first read builds
			''' a JoinCondition and adds it to the join, and every later read returns the condition
			''' found under that column's name. Reading a property changes the join even when the
			''' caller ignores the result, so read only the columns the query is meant to join on.
			''' </summary>
			Public ReadOnly Property QtdeValor_PD() As JoinCondition
				Get
					' The lookup key must be spelled exactly like the name passed as the first
					' argument to the constructor below. The cache can hit only if
					' AddJoinCondition stores the condition under that name. If the two strings
					' drift apart, every read misses and adds one more condition for the same
					' column.
					If Me._clause.JoinConditions.ContainsKey("QtdeValor_PD") Then
						' The stored value is cast back to JoinCondition. Anything else placed in
						' JoinConditions under this key raises an InvalidCastException here, not
						' at the point where it was added.
						Return CType(Me._clause.JoinConditions("QtdeValor_PD"), JoinCondition)
					Else
						' The condition binds the column through its _ProvDesc.Parameters entry
						' with the Equal operand, and the remaining arguments are the same
						' literals in every property of this class. Keep them identical across
						' properties unless one column really needs a different comparison.
						Dim where As JoinCondition = New JoinCondition("QtdeValor_PD", _ProvDesc.Parameters.QtdeValor_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						' Adding before returning is what turns the next read into a cache hit.
						' Without this call, every read would build a new condition that the join
						' never holds. The ContainsKey test and this add are separate steps. Two
						' reads of the same property at the same time can both miss and both add,
						' so build a join's conditions from one thread.
						Me._clause.AddJoinCondition(where)
						' The value handed back is the one just given to AddJoinCondition. The
						' first read therefore returns exactly what the join now holds under this
						' key, and each later read fetches it back by key instead of building a
						' second one.
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' Same get-or-create rule as QtdeValor_PD. The property name, the key, the
			''' constructor's first argument and the Parameters member must all name the same
			''' column.
			''' </summary>
			Public ReadOnly Property Porcentual_PD() As JoinCondition
				Get
					' Worked trace on a join whose JoinConditions is empty: the first read of
					' Porcentual_PD finds no key, builds the condition, adds it and leaves one
					' entry. A second read finds the key and returns that entry, and the count
					' stays at one. Reading QtdeValor_PD afterwards takes the miss path again and
					' brings the count to two.
					If Me._clause.JoinConditions.ContainsKey("Porcentual_PD") Then
						Return CType(Me._clause.JoinConditions("Porcentual_PD"), JoinCondition)
					Else
						' If reading _ProvDesc.Parameters.Porcentual_PD or running the
						' JoinCondition constructor throws, AddJoinCondition below is never
						' reached and nothing is stored. The next read then starts again at the
						' ContainsKey test and retries the build.
						Dim where As JoinCondition = New JoinCondition("Porcentual_PD", _ProvDesc.Parameters.Porcentual_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' The public property name plays no part at run time, because only the string literals
			''' inside the getter decide which entry is looked up and added. Renaming the property
			''' alone changes nothing in the join. Changing only the literals moves the condition to
			''' a new key behind an unchanged property name.
			''' </summary>
			Public ReadOnly Property BaseCalculo_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("BaseCalculo_PD") Then
						Return CType(Me._clause.JoinConditions("BaseCalculo_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("BaseCalculo_PD", _ProvDesc.Parameters.BaseCalculo_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' Each property tests its own literal, so reading HoraExtraDSR_PD never returns the
			''' condition built by PorcDSR_PD, even though both names end the same way. Reading
			''' HoraExtraDSR_PD and then PorcDSR_PD on a fresh join takes the miss path twice and
			''' adds two entries.
			''' </summary>
			Public ReadOnly Property HoraExtraDSR_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("HoraExtraDSR_PD") Then
						Return CType(Me._clause.JoinConditions("HoraExtraDSR_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("HoraExtraDSR_PD", _ProvDesc.Parameters.HoraExtraDSR_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' The condition is built only on the miss path, so reading
			''' _ProvDesc.Parameters.PorcDSR_PD and constructing a JoinCondition happens once per
			''' join for this column. Every later read costs a key test, an indexer lookup and a
			''' cast.
			''' </summary>
			Public ReadOnly Property PorcDSR_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("PorcDSR_PD") Then
						Return CType(Me._clause.JoinConditions("PorcDSR_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("PorcDSR_PD", _ProvDesc.Parameters.PorcDSR_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property RAIS_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("RAIS_PD") Then
						Return CType(Me._clause.JoinConditions("RAIS_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("RAIS_PD", _ProvDesc.Parameters.RAIS_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property CategDirf_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CategDirf_PD") Then
						Return CType(Me._clause.JoinConditions("CategDirf_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("CategDirf_PD", _ProvDesc.Parameters.CategDirf_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property Rescisao_PD() As JoinCondition
				Get
					' The test runs against whatever JoinParameter _clause refers to at the moment
					' of the read. If _clause points at a different join, the first read of
					' Rescisao_PD misses again and adds a new condition there. Entries already in
					' the earlier join are not carried over by this getter.
					If Me._clause.JoinConditions.ContainsKey("Rescisao_PD") Then
						Return CType(Me._clause.JoinConditions("Rescisao_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("Rescisao_PD", _ProvDesc.Parameters.Rescisao_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' On a cache hit the getter looks the key up twice, once in ContainsKey and once in
			''' the indexer below. Nothing in the getter touches the collection between those two
			''' steps, so on a single thread the indexer finds the entry the test just saw.
			''' </summary>
			Public ReadOnly Property Irrf_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Irrf_PD") Then
						Return CType(Me._clause.JoinConditions("Irrf_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("Irrf_PD", _ProvDesc.Parameters.Irrf_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property Inss_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Inss_PD") Then
						Return CType(Me._clause.JoinConditions("Inss_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("Inss_PD", _ProvDesc.Parameters.Inss_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property Fgts_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Fgts_PD") Then
						Return CType(Me._clause.JoinConditions("Fgts_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("Fgts_PD", _ProvDesc.Parameters.Fgts_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' Nothing in this class removes an entry. Once DecTerceiro_PD has been read, its
			''' condition stays in JoinConditions for as long as _clause refers to the same join.
			''' The way to keep a column out of a join is not to read its property.
			''' </summary>
			Public ReadOnly Property DecTerceiro_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DecTerceiro_PD") Then
						Return CType(Me._clause.JoinConditions("DecTerceiro_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("DecTerceiro_PD", _ProvDesc.Parameters.DecTerceiro_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property Ferias_PD() As JoinCondition
				Get
					' The test checks only whether the key is present. A key that exists counts as
					' a hit whatever value it maps to, so no condition is built for Ferias_PD once
					' its key is in the collection.
					If Me._clause.JoinConditions.ContainsKey("Ferias_PD") Then
						Return CType(Me._clause.JoinConditions("Ferias_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("Ferias_PD", _ProvDesc.Parameters.Ferias_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property PensaoAl_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("PensaoAl_PD") Then
						Return CType(Me._clause.JoinConditions("PensaoAl_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("PensaoAl_PD", _ProvDesc.Parameters.PensaoAl_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property ContSindical_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ContSindical_PD") Then
						Return CType(Me._clause.JoinConditions("ContSindical_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("ContSindical_PD", _ProvDesc.Parameters.ContSindical_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' A read that hits, as the second and later reads of BaseAdtoQuinz_PD do, leaves the
			''' join unchanged. Only the Else branch of a getter writes to JoinConditions, and it
			''' runs at most once per key while the entry stays in place.
			''' </summary>
			Public ReadOnly Property BaseAdtoQuinz_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("BaseAdtoQuinz_PD") Then
						Return CType(Me._clause.JoinConditions("BaseAdtoQuinz_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("BaseAdtoQuinz_PD", _ProvDesc.Parameters.BaseAdtoQuinz_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property AtInat_PD() As JoinCondition
				Get
					' A hit does nothing beyond the lookups and a cast. Reading AtInat_PD
					' repeatedly, for example inside a loop, therefore does not grow the join past
					' its first entry for this column.
					If Me._clause.JoinConditions.ContainsKey("AtInat_PD") Then
						Return CType(Me._clause.JoinConditions("AtInat_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("AtInat_PD", _ProvDesc.Parameters.AtInat_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' VerbaIrrf_PD and VerbaIrrfPlr_PD further down begin with the same letters but use
			''' separate literals. Reading VerbaIrrf_PD adds or returns only its own entry and does
			''' not turn a later read of VerbaIrrfPlr_PD into a hit. Reading both leaves two
			''' entries.
			''' </summary>
			Public ReadOnly Property VerbaIrrf_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("VerbaIrrf_PD") Then
						Return CType(Me._clause.JoinConditions("VerbaIrrf_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("VerbaIrrf_PD", _ProvDesc.Parameters.VerbaIrrf_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property VerbaDec_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("VerbaDec_PD") Then
						Return CType(Me._clause.JoinConditions("VerbaDec_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("VerbaDec_PD", _ProvDesc.Parameters.VerbaDec_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' VerbaInss_PD, VerbaIrrf_PD and VerbaDec_PD follow the same pattern, each with its
			''' own key. Reading all three on a fresh join adds three conditions, and reading them a
			''' second time adds none.
			''' </summary>
			Public ReadOnly Property VerbaInss_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("VerbaInss_PD") Then
						Return CType(Me._clause.JoinConditions("VerbaInss_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("VerbaInss_PD", _ProvDesc.Parameters.VerbaInss_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property Fixo_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Fixo_PD") Then
						Return CType(Me._clause.JoinConditions("Fixo_PD"), JoinCondition)
					Else
						' Fixo_PD is built exactly like the columns around it. No getter here
						' passes anything that depends on its column's data type, so every column
						' gets the same kind of Equal condition.
						Dim where As JoinCondition = New JoinCondition("Fixo_PD", _ProvDesc.Parameters.Fixo_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property ValorLimite_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValorLimite_PD") Then
						Return CType(Me._clause.JoinConditions("ValorLimite_PD"), JoinCondition)
					Else
						' The arguments given to this constructor take effect only when the key is
						' missing. Once a join holds ValorLimite_PD, later reads return the stored
						' condition whatever this line now passes. An edited argument therefore
						' shows up only in joins that have no entry under this key yet.
						Dim where As JoinCondition = New JoinCondition("ValorLimite_PD", _ProvDesc.Parameters.ValorLimite_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property ValorExterno_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValorExterno_PD") Then
						Return CType(Me._clause.JoinConditions("ValorExterno_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("ValorExterno_PD", _ProvDesc.Parameters.ValorExterno_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property Instituto_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Instituto_PD") Then
						Return CType(Me._clause.JoinConditions("Instituto_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("Instituto_PD", _ProvDesc.Parameters.Instituto_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						' If AddJoinCondition throws, the condition built on the line above is
						' dropped along with the local variable. The caller gets the exception
						' instead of a condition, and the next read of Instituto_PD builds a fresh
						' one.
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' As above, reading this property adds its condition to the join the first time. A
			''' query that only inspects the property still ends up joining on this column.
			''' </summary>
			Public ReadOnly Property UsrCad_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("UsrCad_PD") Then
						Return CType(Me._clause.JoinConditions("UsrCad_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("UsrCad_PD", _ProvDesc.Parameters.UsrCad_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' Same rule: the key and the constructor's first argument must match, or each read
			''' adds another condition.
			''' </summary>
			Public ReadOnly Property DataCad_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataCad_PD") Then
						Return CType(Me._clause.JoinConditions("DataCad_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("DataCad_PD", _ProvDesc.Parameters.DataCad_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property CodEntidade_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodEntidade_PD") Then
						Return CType(Me._clause.JoinConditions("CodEntidade_PD"), JoinCondition)
					Else
						' _ProvDesc.Parameters is reached through the outer class name, not
						' through _clause. Every TearOffJoinParameter therefore builds
						' CodEntidade_PD from the same Parameters member, whichever join it
						' serves, and only the JoinConditions receiving the result differs.
						Dim where As JoinCondition = New JoinCondition("CodEntidade_PD", _ProvDesc.Parameters.CodEntidade_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property Cap_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Cap_PD") Then
						Return CType(Me._clause.JoinConditions("Cap_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("Cap_PD", _ProvDesc.Parameters.Cap_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property UsrAlt_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_PD") Then
						Return CType(Me._clause.JoinConditions("UsrAlt_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("UsrAlt_PD", _ProvDesc.Parameters.UsrAlt_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property DataAlt_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataAlt_PD") Then
						Return CType(Me._clause.JoinConditions("DataAlt_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("DataAlt_PD", _ProvDesc.Parameters.DataAlt_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property Retencao_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Retencao_PD") Then
						' The cast in this line runs on every hit and only on hits. A miss returns
						' the newly built condition directly, with no cast.
						Return CType(Me._clause.JoinConditions("Retencao_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("Retencao_PD", _ProvDesc.Parameters.Retencao_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property CodTv_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodTv_PD") Then
						Return CType(Me._clause.JoinConditions("CodTv_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("CodTv_PD", _ProvDesc.Parameters.CodTv_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property CodPesFav_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodPesFav_PD") Then
						Return CType(Me._clause.JoinConditions("CodPesFav_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("CodPesFav_PD", _ProvDesc.Parameters.CodPesFav_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						' The add goes to the same _clause that the ContainsKey test used, so the
						' next read of CodPesFav_PD on this TearOffJoinParameter finds the entry.
						' A TearOffJoinParameter holding a different _clause starts with its own
						' miss.
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property ChequeNominal_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ChequeNominal_PD") Then
						Return CType(Me._clause.JoinConditions("ChequeNominal_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("ChequeNominal_PD", _ProvDesc.Parameters.ChequeNominal_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' The order of reads does not change which keys end up in the join. Reading
			''' DiasTrab_PD and then DiasHoras_PD, or the other way round, leaves the same two keys.
			''' </summary>
			Public ReadOnly Property DiasTrab_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DiasTrab_PD") Then
						Return CType(Me._clause.JoinConditions("DiasTrab_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("DiasTrab_PD", _ProvDesc.Parameters.DiasTrab_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property CodEventoRes_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodEventoRes_PD") Then
						Return CType(Me._clause.JoinConditions("CodEventoRes_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("CodEventoRes_PD", _ProvDesc.Parameters.CodEventoRes_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property CodEventoPonto_PD() As JoinCondition
				Get
					' CodEventoRes_PD and CodEventoPonto_PD differ only after their shared start,
					' so a condition found under one never answers a read of the other.
					If Me._clause.JoinConditions.ContainsKey("CodEventoPonto_PD") Then
						Return CType(Me._clause.JoinConditions("CodEventoPonto_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("CodEventoPonto_PD", _ProvDesc.Parameters.CodEventoPonto_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property Anexos_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Anexos_PD") Then
						Return CType(Me._clause.JoinConditions("Anexos_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("Anexos_PD", _ProvDesc.Parameters.Anexos_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' Mixed trace on a fresh join: reading Salario_PD, then Natureza_PD, then Salario_PD
			''' again takes the miss path twice and the hit path once. That leaves two entries, not
			''' three.
			''' </summary>
			Public ReadOnly Property Salario_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Salario_PD") Then
						Return CType(Me._clause.JoinConditions("Salario_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("Salario_PD", _ProvDesc.Parameters.Salario_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property Natureza_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Natureza_PD") Then
						Return CType(Me._clause.JoinConditions("Natureza_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("Natureza_PD", _ProvDesc.Parameters.Natureza_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property NumProcINSS_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NumProcINSS_PD") Then
						Return CType(Me._clause.JoinConditions("NumProcINSS_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("NumProcINSS_PD", _ProvDesc.Parameters.NumProcINSS_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property NumProcIRRF_PD() As JoinCondition
				Get
					' A hit returns whatever sits under this key without checking that it was
					' built from Parameters.NumProcIRRF_PD. If another caller of AddJoinCondition
					' put a different JoinCondition under this key first, this getter returns that
					' one unchanged.
					If Me._clause.JoinConditions.ContainsKey("NumProcIRRF_PD") Then
						Return CType(Me._clause.JoinConditions("NumProcIRRF_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("NumProcIRRF_PD", _ProvDesc.Parameters.NumProcIRRF_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property NumProcFGTS_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NumProcFGTS_PD") Then
						Return CType(Me._clause.JoinConditions("NumProcFGTS_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("NumProcFGTS_PD", _ProvDesc.Parameters.NumProcFGTS_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property VerbaIrrfPlr_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("VerbaIrrfPlr_PD") Then
						Return CType(Me._clause.JoinConditions("VerbaIrrfPlr_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("VerbaIrrfPlr_PD", _ProvDesc.Parameters.VerbaIrrfPlr_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property DiasHoras_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DiasHoras_PD") Then
						Return CType(Me._clause.JoinConditions("DiasHoras_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("DiasHoras_PD", _ProvDesc.Parameters.DiasHoras_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property CodIncINSS_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodIncINSS_PD") Then
						Return CType(Me._clause.JoinConditions("CodIncINSS_PD"), JoinCondition)
					Else
						' CodIncINSS_PD, CodIncIRRF_PD and CodIncFGTS_PD each bind their own
						' Parameters member. Nothing in the getter, at compile time or at run
						' time, checks that the key literal and the member name agree, so a
						' mismatch would only show up as a join on a different column.
						Dim where As JoinCondition = New JoinCondition("CodIncINSS_PD", _ProvDesc.Parameters.CodIncINSS_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			Public ReadOnly Property CodIncIRRF_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodIncIRRF_PD") Then
						Return CType(Me._clause.JoinConditions("CodIncIRRF_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("CodIncIRRF_PD", _ProvDesc.Parameters.CodIncIRRF_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
				
			''' <summary>
			''' To add a column, copy one of these properties and change the name in every place:
			''' the property, the ContainsKey key, the indexer key, the constructor's first argument
			''' and the Parameters member. A block left with one old name will look up one column
			''' but add another.
			''' </summary>
			Public ReadOnly Property CodIncFGTS_PD() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodIncFGTS_PD") Then
						Return CType(Me._clause.JoinConditions("CodIncFGTS_PD"), JoinCondition)
					Else
						Dim where As JoinCondition = New JoinCondition("CodIncFGTS_PD", _ProvDesc.Parameters.CodIncFGTS_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
						Me._clause.AddJoinCondition(where)
						' As in every getter here, the newly built condition is returned only
						' after AddJoinCondition has finished without throwing. A caller therefore
						' never receives a CodIncFGTS_PD condition that the join failed to take.
						Return where
					End If
				End Get
			End Property

            End Class

		End Class

#End Region

#End Region

End Class
