' Creates join conditions for the ModVenParcela entity's columns on demand, one read-only property
' per column, inside the nested JoinClause.TearOffJoinParameter class. Each property looks in the
' owning clause's JoinConditions dictionary for an entry under the column's name and returns it if
' found, so repeated reads hand back the same object. Only the first read builds a JoinCondition
' from the matching _ModVenParcela.Parameters entry with the Pass operand and registers it through
' AddJoinCondition. Reading any of these properties therefore changes the clause as well as
' returning a value. JoinsProxy's default indexer is the lookup by alias: it wraps a stored
' JoinParameter in a new JoinClause, or returns Nothing for an unknown alias.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ModVenParcela
	Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "JoinParameter TearOff's"
#If False Then
	<System.Runtime.InteropServices.ComVisible(false)> _
#End If
	Partial Public class JoinClause

#If False Then
		<System.Runtime.InteropServices.ComVisible(false)> _
#End If
		Partial Public class TearOffJoinParameter

			#Region "TearOff's"

			''' <summary>
			''' This getter has a side effect: the first read adds a condition to the clause. Even
			''' inspecting it in a debugger watch evaluates the getter and changes the join being
			''' built.
			''' </summary>
			public ReadOnly Property DataIniReaj_MvPar() As JoinCondition
				Get

						' This is the cache check. A second read returns the condition made by the
						' first, so any operand or value a caller set on it earlier is kept and
						' not reset to Pass.
						If _clause.JoinConditions.ContainsKey("DataIniReaj_MvPar") Then
							return _clause.JoinConditions("DataIniReaj_MvPar")
						End If

						' The first argument must stay spelled exactly like the key tested above,
						' because the lookup only finds entries under that key. The trailing
						' "ModVenParcela" literal is the same in every property of this class.
						Dim where As JoinCondition = New JoinCondition("DataIniReaj_MvPar", _ModVenParcela.Parameters.DataIniReaj_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						' The condition is registered before it is returned, and that is what
						' makes the next read take the cached branch. Without this call, every
						' read would build a fresh condition that the clause does not hold.
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' Trace: the first read finds no "BuscaDtContrReaj_MvPar" entry, so it builds and adds
			''' one. The second read returns that entry, leaving exactly one condition under this
			''' name.
			''' </summary>
			public ReadOnly Property BuscaDtContrReaj_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("BuscaDtContrReaj_MvPar") Then
							return _clause.JoinConditions("BuscaDtContrReaj_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("BuscaDtContrReaj_MvPar", _ModVenParcela.Parameters.BuscaDtContrReaj_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' TipoValor_MvPar follows the same lookup-or-create steps, keyed by its own column
			''' name and backed by Parameters.TipoValor_MvPar.
			''' </summary>
			public ReadOnly Property TipoValor_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("TipoValor_MvPar") Then
							return _clause.JoinConditions("TipoValor_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("TipoValor_MvPar", _ModVenParcela.Parameters.TipoValor_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' If this property is never read, no condition for QtdeParcelaCalculado_MvPar is
			''' added. The clause only holds the columns a caller has touched.
			''' </summary>
			public ReadOnly Property QtdeParcelaCalculado_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("QtdeParcelaCalculado_MvPar") Then
							return _clause.JoinConditions("QtdeParcelaCalculado_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("QtdeParcelaCalculado_MvPar", _ModVenParcela.Parameters.QtdeParcelaCalculado_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' The name string and the Parameters member are the same identifier. Renaming the
			''' column means changing the key, the constructor name and the Parameters reference
			''' together.
			''' </summary>
			public ReadOnly Property DataIniJuros_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("DataIniJuros_MvPar") Then
							return _clause.JoinConditions("DataIniJuros_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("DataIniJuros_MvPar", _ModVenParcela.Parameters.DataIniJuros_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' This property and DataIniJuros_MvPar create independent entries. Reading both in
			''' either order adds two conditions, one per key.
			''' </summary>
			public ReadOnly Property BuscaDtContrJuros_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("BuscaDtContrJuros_MvPar") Then
							return _clause.JoinConditions("BuscaDtContrJuros_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("BuscaDtContrJuros_MvPar", _ModVenParcela.Parameters.BuscaDtContrJuros_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' The shared _clause is read and then written with no locking. Concurrent first reads
			''' of this property could both miss the key and both call AddJoinCondition.
			''' </summary>
			public ReadOnly Property PorcSegJuros_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("PorcSegJuros_MvPar") Then
							return _clause.JoinConditions("PorcSegJuros_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("PorcSegJuros_MvPar", _ModVenParcela.Parameters.PorcSegJuros_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' Like every property here, it returns the stored JoinCondition itself, so changes
			''' made through the returned object show up in the clause.
			''' </summary>
			public ReadOnly Property DataSegJuros_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("DataSegJuros_MvPar") Then
							return _clause.JoinConditions("DataSegJuros_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("DataSegJuros_MvPar", _ModVenParcela.Parameters.DataSegJuros_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' The suffix is lowercase "_mvpar" in the key, the name and the Parameters member.
			''' Keep the three spellings identical, because whether the lookup ignores case depends
			''' on the dictionary's comparer.
			''' </summary>
			public ReadOnly Property CarenciaAtraso_mvpar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("CarenciaAtraso_mvpar") Then
							return _clause.JoinConditions("CarenciaAtraso_mvpar")
						End If

						Dim where As JoinCondition = New JoinCondition("CarenciaAtraso_mvpar", _ModVenParcela.Parameters.CarenciaAtraso_mvpar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' Also spelled with "_mvpar". The same case rule holds for the key and the Parameters
			''' member.
			''' </summary>
			public ReadOnly Property CarenciaAtrasoCorrecao_mvpar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_mvpar") Then
							return _clause.JoinConditions("CarenciaAtrasoCorrecao_mvpar")
						End If

						Dim where As JoinCondition = New JoinCondition("CarenciaAtrasoCorrecao_mvpar", _ModVenParcela.Parameters.CarenciaAtrasoCorrecao_mvpar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' Also spelled with "_mvpar". The first read registers the condition, and later reads
			''' return it.
			''' </summary>
			public ReadOnly Property CobrarJurosProRata_mvpar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("CobrarJurosProRata_mvpar") Then
							return _clause.JoinConditions("CobrarJurosProRata_mvpar")
						End If

						Dim where As JoinCondition = New JoinCondition("CobrarJurosProRata_mvpar", _ModVenParcela.Parameters.CobrarJurosProRata_mvpar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' The first read adds one condition under "QtdDifMesesDtContrReaj_MvPar"; further
			''' reads add nothing.
			''' </summary>
			public ReadOnly Property QtdDifMesesDtContrReaj_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("QtdDifMesesDtContrReaj_MvPar") Then
							return _clause.JoinConditions("QtdDifMesesDtContrReaj_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("QtdDifMesesDtContrReaj_MvPar", _ModVenParcela.Parameters.QtdDifMesesDtContrReaj_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' This key differs from the one before only in the Juros part, so a typo between the
			''' two would silently return the other column's condition.
			''' </summary>
			public ReadOnly Property QtdDifMesesDtContrJuros_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("QtdDifMesesDtContrJuros_MvPar") Then
							return _clause.JoinConditions("QtdDifMesesDtContrJuros_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("QtdDifMesesDtContrJuros_MvPar", _ModVenParcela.Parameters.QtdDifMesesDtContrJuros_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' This third variant of the QtdDifMesesDtContr names ends in Parc. It keeps its own
			''' separate entry in JoinConditions.
			''' </summary>
			public ReadOnly Property QtdDifMesesDtContrParc_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("QtdDifMesesDtContrParc_MvPar") Then
							return _clause.JoinConditions("QtdDifMesesDtContrParc_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("QtdDifMesesDtContrParc_MvPar", _ModVenParcela.Parameters.QtdDifMesesDtContrParc_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' This property follows the same pattern. Its condition is distinct from
			''' CobrarJurosProRata_mvpar's even though the names share a prefix.
			''' </summary>
			public ReadOnly Property CobrarJurosProRataPrimeiroMes_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("CobrarJurosProRataPrimeiroMes_MvPar") Then
							return _clause.JoinConditions("CobrarJurosProRataPrimeiroMes_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("CobrarJurosProRataPrimeiroMes_MvPar", _ModVenParcela.Parameters.CobrarJurosProRataPrimeiroMes_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' Competencia_MvPar is cached under its own name and starts with the Pass operand like
			''' the rest.
			''' </summary>
			public ReadOnly Property Competencia_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("Competencia_MvPar") Then
							return _clause.JoinConditions("Competencia_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("Competencia_MvPar", _ModVenParcela.Parameters.Competencia_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' Reading this property adds a TipoParcContrato_MvPar condition only if none is stored
			''' yet.
			''' </summary>
			public ReadOnly Property TipoParcContrato_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("TipoParcContrato_MvPar") Then
							return _clause.JoinConditions("TipoParcContrato_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("TipoParcContrato_MvPar", _ModVenParcela.Parameters.TipoParcContrato_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' NumCtp_MvPar is built from Parameters.NumCtp_MvPar on first access and returned from
			''' the dictionary afterwards.
			''' </summary>
			public ReadOnly Property NumCtp_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("NumCtp_MvPar") Then
							return _clause.JoinConditions("NumCtp_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("NumCtp_MvPar", _ModVenParcela.Parameters.NumCtp_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' OrigemCusta_MvPar follows the same create-once behaviour, and registration happens
			''' before the return.
			''' </summary>
			public ReadOnly Property OrigemCusta_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("OrigemCusta_MvPar") Then
							return _clause.JoinConditions("OrigemCusta_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("OrigemCusta_MvPar", _ModVenParcela.Parameters.OrigemCusta_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' The CobrarMulta_MvPar condition is kept in the clause after the first read, so
			''' reading it again returns that same object.
			''' </summary>
			public ReadOnly Property CobrarMulta_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("CobrarMulta_MvPar") Then
							return _clause.JoinConditions("CobrarMulta_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("CobrarMulta_MvPar", _ModVenParcela.Parameters.CobrarMulta_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' CobrarJurosAtr_MvPar is looked up by exact key, and on a miss it is added with the
			''' Pass operand.
			''' </summary>
			public ReadOnly Property CobrarJurosAtr_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("CobrarJurosAtr_MvPar") Then
							return _clause.JoinConditions("CobrarJurosAtr_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("CobrarJurosAtr_MvPar", _ModVenParcela.Parameters.CobrarJurosAtr_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' CobrarTxAdm_MvPar's first read mutates the clause, and later reads are pure lookups.
			''' </summary>
			public ReadOnly Property CobrarTxAdm_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("CobrarTxAdm_MvPar") Then
							return _clause.JoinConditions("CobrarTxAdm_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("CobrarTxAdm_MvPar", _ModVenParcela.Parameters.CobrarTxAdm_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' This property is keyed by "CobrarImposto_MvPar" and backed by the Parameters member
			''' of the same name.
			''' </summary>
			public ReadOnly Property CobrarImposto_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("CobrarImposto_MvPar") Then
							return _clause.JoinConditions("CobrarImposto_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("CobrarImposto_MvPar", _ModVenParcela.Parameters.CobrarImposto_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' CobrarCorrecao_MvPar follows the same lookup, then create-and-register, then return
			''' order.
			''' </summary>
			public ReadOnly Property CobrarCorrecao_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("CobrarCorrecao_MvPar") Then
							return _clause.JoinConditions("CobrarCorrecao_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("CobrarCorrecao_MvPar", _ModVenParcela.Parameters.CobrarCorrecao_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' The CobrarCPMF_MvPar key keeps the uppercase CPMF, and the constructor name must
			''' match it exactly.
			''' </summary>
			public ReadOnly Property CobrarCPMF_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("CobrarCPMF_MvPar") Then
							return _clause.JoinConditions("CobrarCPMF_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("CobrarCPMF_MvPar", _ModVenParcela.Parameters.CobrarCPMF_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' RepassarLocador_MvPar is created once per clause and shared by all later reads.
			''' </summary>
			public ReadOnly Property RepassarLocador_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("RepassarLocador_MvPar") Then
							return _clause.JoinConditions("RepassarLocador_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("RepassarLocador_MvPar", _ModVenParcela.Parameters.RepassarLocador_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			''' <summary>
			''' This is the last column in this set, and it follows the same pattern. A new column
			''' added here needs its own matching key, name and Parameters entry.
			''' </summary>
			public ReadOnly Property BegEndParc_MvPar() As JoinCondition
				Get

						If _clause.JoinConditions.ContainsKey("BegEndParc_MvPar") Then
							return _clause.JoinConditions("BegEndParc_MvPar")
						End If

						Dim where As JoinCondition = New JoinCondition("BegEndParc_MvPar", _ModVenParcela.Parameters.BegEndParc_MvPar, "", WhereParameter.Operand.Pass, False, Nothing, "ModVenParcela")
						_clause.AddJoinCondition(where)

						Return where


				End Get

			End Property

			#End Region	

			End Class

	End Class

	''' <summary>
	''' Only JoinsProxy gets ComVisible(false) applied. The same attribute on the nested classes
	''' sits inside #If False blocks, so it is never compiled for them.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
		#Region "JoinClauseList"

           ''' <summary>
           ''' This shadows the base indexer with one that returns this entity's JoinClause wrapper
           ''' instead of the raw item.
           ''' </summary>
           Public Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
               Get
                   ' The Contains check comes first, so an unknown alias takes the Nothing branch
                   ' instead of reaching MyBase.Item.
                   If MyBase.Contains(JoinedAlias) Then
                       ' Each call wraps the stored item in a new JoinClause, so two reads give
                       ' different wrapper objects around the same JoinParameter. DirectCast
                       ' throws InvalidCastException if the stored item is not a JoinParameter.
                       Return new JoinClause(DirectCast(MyBase.Item(JoinedAlias), JoinParameter))
                   Else
                       ' Callers must test the result for Nothing before using it, because an
                       ' alias that was never added returns no clause.
                       Return nothing
                   End If
               End Get
           End Property

           #End Region

	End Class
	#End Region

End Class
