' Builds strongly typed join conditions for the MapaOrcamentoAtualizado table, and the whole file
' drops out of compilation when the DTO symbol is defined. Each read-only property of
' TearOffJoinParameter looks up its column name in the JoinConditions collection of the shared
' _clause. On a miss it builds a JoinCondition with the Equal operand from the matching Parameters
' member and adds it to the clause; on a hit it returns the stored one. That collection is the
' only state the properties share, so the first read of a column creates its condition and every
' later read returns the same object. JoinsProxy turns an alias lookup on the base join list into
' a new typed JoinClause wrapper.
#If Not DTO Then
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _MapaOrcamentoAtualizado
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Sub classes that allow Strongly Typed Join Clauses"
	Partial Public Class JoinClause


		Partial Public Class TearOffJoinParameter

#If False Then
			''' <summary>
			''' Every property in this class reads this clause's JoinConditions and may add to them.
			''' It must be set before any property is read, or the first access throws a
			''' NullReferenceException.
			''' </summary>
			Private _clause As Talledex.UAU.DAL.JoinParameter
#End If


			''' <summary>
			''' Reading this property has a side effect: the first read for this column registers a
			''' new condition on the clause. Any read, even an unused one or a debugger watch
			''' evaluation, leaves a join condition behind. Every property below follows the same
			''' lookup-or-create pattern for its own column.
			''' </summary>
			Public ReadOnly Property ValorLongoPrazoAcumulado_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					' The initial Nothing is never used; both branches below overwrite it before
					' the return.
					Dim where As JoinCondition = Nothing
					' The lookup literal, the condition name, the Parameters member and the
					' property name all spell the same column. A rename has to change all four
					' together, because the lookup only finds a condition registered under exactly
					' this string.
					If Me._clause.JoinConditions.ContainsKey("ValorLongoPrazoAcumulado_moa") Then
						' An existing condition is returned as it is. Any operand or value a
						' caller set on it earlier is kept, not reset to Equal.
						where = Me._clause.JoinConditions("ValorLongoPrazoAcumulado_moa")
					Else
						' A new condition always starts with the Equal operand and is tied to the
						' MapaOrcamentoAtualizado table. The remaining arguments are the same
						' empty string, False and Nothing for every column in this class.
						where = New JoinCondition("ValorLongoPrazoAcumulado_moa", Parameters.ValorLongoPrazoAcumulado_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						' A condition created here reaches the clause only through this call.
						' Without it, the getter would hand back a condition the clause does not
						' hold.
						Me._clause.AddJoinCondition(where)
					End If
					' Callers get the condition the clause holds for this column, so they can set
					' its operand or value on the returned object.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same lookup-or-create pattern as ValorLongoPrazoAcumulado_moa, keyed by Status_moa.
			''' Reading it registers a condition on first use.
			''' </summary>
			Public ReadOnly Property Status_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					' Worked trace for Status_moa on a clause that holds no conditions: the first
					' read misses at ContainsKey, builds a condition and adds it, so the
					' collection holds 1 entry. A second read hits, returns that same object, and
					' the count stays at 1.
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Status_moa") Then
						' The indexer is read only after ContainsKey has confirmed the key, so
						' this branch never depends on how the indexer behaves for a missing key.
						where = Me._clause.JoinConditions("Status_moa")
					Else
						where = New JoinCondition("Status_moa", Parameters.Status_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The literal key, the condition name and the Parameters member all read
			''' ConsiderarCurvaDeObra_moa. A first read leaves one Equal condition on the clause
			''' even if the caller never sets a value on it.
			''' </summary>
			Public ReadOnly Property ConsiderarCurvaDeObra_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ConsiderarCurvaDeObra_moa") Then
						where = Me._clause.JoinConditions("ConsiderarCurvaDeObra_moa")
					Else
						where = New JoinCondition("ConsiderarCurvaDeObra_moa", Parameters.ConsiderarCurvaDeObra_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The key literal matches the property name character for character, including the
			''' lowercase ini, because this getter looks up exactly the string it passes and nothing
			''' else.
			''' </summary>
			Public ReadOnly Property ValTotiniReceitaContrato_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValTotiniReceitaContrato_moa") Then
						where = Me._clause.JoinConditions("ValTotiniReceitaContrato_moa")
					Else
						where = New JoinCondition("ValTotiniReceitaContrato_moa", Parameters.ValTotiniReceitaContrato_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading this property and ValTotiniReceitaContrato_moa in either order gives two
			''' entries, one per key. No getter here reads or changes another column's condition.
			''' </summary>
			Public ReadOnly Property ValTotSaldoIniRecCorrMes_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValTotSaldoIniRecCorrMes_moa") Then
						where = Me._clause.JoinConditions("ValTotSaldoIniRecCorrMes_moa")
					Else
						where = New JoinCondition("ValTotSaldoIniRecCorrMes_moa", Parameters.ValTotSaldoIniRecCorrMes_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' A caller that wants a comparison other than Equal must change the operand on the
			''' object this returns. Once the condition exists, the getter never touches its
			''' operand.
			''' </summary>
			Public ReadOnly Property ValTotRecebeAcum_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValTotRecebeAcum_moa") Then
						where = Me._clause.JoinConditions("ValTotRecebeAcum_moa")
					Else
						where = New JoinCondition("ValTotRecebeAcum_moa", Parameters.ValTotRecebeAcum_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The table literal passed on creation has no leading underscore, unlike the enclosing
			''' class name, and it is the same string in every property of this class.
			''' </summary>
			Public ReadOnly Property ValTotAjusteRecebimento_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValTotAjusteRecebimento_moa") Then
						where = Me._clause.JoinConditions("ValTotAjusteRecebimento_moa")
					Else
						where = New JoinCondition("ValTotAjusteRecebimento_moa", Parameters.ValTotAjusteRecebimento_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' From here on, the IRPJ, PIS, COFINS and CSLL columns repeat for each period suffix.
			''' Each property is independent of the others. Adding a column means one more property
			''' of this shape, backed by a matching Parameters member.
			''' </summary>
			Public ReadOnly Property ValIRPJCurtoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					' Example for the CurtoPrazo group: on an empty clause, reading
					' ValIRPJCurtoPrazo_moa and then ValPISCurtoPrazo_moa adds two conditions, one
					' per key, each starting with Equal.
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValIRPJCurtoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValIRPJCurtoPrazo_moa")
					Else
						where = New JoinCondition("ValIRPJCurtoPrazo_moa", Parameters.ValIRPJCurtoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers only its own key. Reading the PIS column does not add the IRPJ, COFINS or
			''' CSLL conditions of the same period.
			''' </summary>
			Public ReadOnly Property ValPISCurtoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValPISCurtoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValPISCurtoPrazo_moa")
					Else
						where = New JoinCondition("ValPISCurtoPrazo_moa", Parameters.ValPISCurtoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' A second read returns the condition already held by the clause, so any operand a
			''' caller set after the first read is still in place.
			''' </summary>
			Public ReadOnly Property ValCOFINSCurtoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCOFINSCurtoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValCOFINSCurtoPrazo_moa")
					Else
						where = New JoinCondition("ValCOFINSCurtoPrazo_moa", Parameters.ValCOFINSCurtoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Closes the CurtoPrazo group of four tax columns. The LongoPrazo group that follows
			''' repeats the same four tax prefixes with the LongoPrazo suffix.
			''' </summary>
			Public ReadOnly Property ValCSLLCurtoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCSLLCurtoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValCSLLCurtoPrazo_moa")
					Else
						where = New JoinCondition("ValCSLLCurtoPrazo_moa", Parameters.ValCSLLCurtoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Kept apart from ValIRPJCurtoPrazo_moa by a different key, so both conditions can sit
			''' in the clause at once with different operands.
			''' </summary>
			Public ReadOnly Property ValIRPJLongoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValIRPJLongoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValIRPJLongoPrazo_moa")
					Else
						where = New JoinCondition("ValIRPJLongoPrazo_moa", Parameters.ValIRPJLongoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Its key and its Parameters member both end in LongoPrazo_moa. Pairing this key with
			''' a CurtoPrazo member would build a condition for the other period under this name.
			''' </summary>
			Public ReadOnly Property ValPISLongoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValPISLongoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValPISLongoPrazo_moa")
					Else
						where = New JoinCondition("ValPISLongoPrazo_moa", Parameters.ValPISLongoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The property has no setter, so a caller cannot swap in a different condition for
			''' this column through it. Any change goes through the returned object.
			''' </summary>
			Public ReadOnly Property ValCOFINSLongoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCOFINSLongoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValCOFINSLongoPrazo_moa")
					Else
						where = New JoinCondition("ValCOFINSLongoPrazo_moa", Parameters.ValCOFINSLongoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Ends the LongoPrazo group. Because a repeated read adds nothing, each group of four
			''' adds at most four entries to a clause.
			''' </summary>
			Public ReadOnly Property ValCSLLLongoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCSLLLongoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValCSLLLongoPrazo_moa")
					Else
						where = New JoinCondition("ValCSLLLongoPrazo_moa", Parameters.ValCSLLLongoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Starts the AdiantamentoCli group, which uses the same four tax prefixes. Apart from
			''' the name and the Parameters member, the creation arguments match every other column.
			''' </summary>
			Public ReadOnly Property ValIRPJAdiantamentoCli_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValIRPJAdiantamentoCli_moa") Then
						where = Me._clause.JoinConditions("ValIRPJAdiantamentoCli_moa")
					Else
						where = New JoinCondition("ValIRPJAdiantamentoCli_moa", Parameters.ValIRPJAdiantamentoCli_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Within this class, only this getter creates the ValPISAdiantamentoCli_moa condition.
			''' Removing the property leaves no other path here that adds it.
			''' </summary>
			Public ReadOnly Property ValPISAdiantamentoCli_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValPISAdiantamentoCli_moa") Then
						where = Me._clause.JoinConditions("ValPISAdiantamentoCli_moa")
					Else
						where = New JoinCondition("ValPISAdiantamentoCli_moa", Parameters.ValPISAdiantamentoCli_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' When the key is already present, the stored condition is returned unchanged,
			''' whichever code first put it into the clause under this string.
			''' </summary>
			Public ReadOnly Property ValCOFINSAdiantamentoCli_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCOFINSAdiantamentoCli_moa") Then
						where = Me._clause.JoinConditions("ValCOFINSAdiantamentoCli_moa")
					Else
						where = New JoinCondition("ValCOFINSAdiantamentoCli_moa", Parameters.ValCOFINSAdiantamentoCli_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Closes the AdiantamentoCli group. The next groups put Diferido into the name, which
			''' gives keys distinct from their non-Diferido counterparts.
			''' </summary>
			Public ReadOnly Property ValCSLLAdiantamentoCli_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCSLLAdiantamentoCli_moa") Then
						where = Me._clause.JoinConditions("ValCSLLAdiantamentoCli_moa")
					Else
						where = New JoinCondition("ValCSLLAdiantamentoCli_moa", Parameters.ValCSLLAdiantamentoCli_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' ValIRPJDiferidoCurtoPrazo_moa and ValIRPJCurtoPrazo_moa are distinct keys, so
			''' reading both adds two conditions rather than sharing one.
			''' </summary>
			Public ReadOnly Property ValIRPJDiferidoCurtoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValIRPJDiferidoCurtoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValIRPJDiferidoCurtoPrazo_moa")
					Else
						where = New JoinCondition("ValIRPJDiferidoCurtoPrazo_moa", Parameters.ValIRPJDiferidoCurtoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Worked trace: on a clause already holding ValPISCurtoPrazo_moa, reading this
			''' property misses because the lookup string differs, and the clause grows from 1 entry
			''' to 2.
			''' </summary>
			Public ReadOnly Property ValPISDiferidoCurtoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValPISDiferidoCurtoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValPISDiferidoCurtoPrazo_moa")
					Else
						where = New JoinCondition("ValPISDiferidoCurtoPrazo_moa", Parameters.ValPISDiferidoCurtoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Every read after the first returns the same object, so keeping a reference to the
			''' result and reading the property again reach the same condition.
			''' </summary>
			Public ReadOnly Property ValCOFINSDiferidoCurtoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCOFINSDiferidoCurtoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValCOFINSDiferidoCurtoPrazo_moa")
					Else
						where = New JoinCondition("ValCOFINSDiferidoCurtoPrazo_moa", Parameters.ValCOFINSDiferidoCurtoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Ends the DiferidoCurtoPrazo group. As in the other groups, each of the four tax
			''' columns gets an independent entry keyed by its full name.
			''' </summary>
			Public ReadOnly Property ValCSLLDiferidoCurtoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCSLLDiferidoCurtoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValCSLLDiferidoCurtoPrazo_moa")
					Else
						where = New JoinCondition("ValCSLLDiferidoCurtoPrazo_moa", Parameters.ValCSLLDiferidoCurtoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' With this one, IRPJ has five period columns so far (CurtoPrazo, LongoPrazo,
			''' AdiantamentoCli, DiferidoCurtoPrazo, DiferidoLongoPrazo), each under its own key.
			''' </summary>
			Public ReadOnly Property ValIRPJDiferidoLongoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValIRPJDiferidoLongoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValIRPJDiferidoLongoPrazo_moa")
					Else
						where = New JoinCondition("ValIRPJDiferidoLongoPrazo_moa", Parameters.ValIRPJDiferidoLongoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The key is the bare column name with no table prefix. The table is passed
			''' separately, as the last creation argument.
			''' </summary>
			Public ReadOnly Property ValPISDiferidoLongoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValPISDiferidoLongoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValPISDiferidoLongoPrazo_moa")
					Else
						where = New JoinCondition("ValPISDiferidoLongoPrazo_moa", Parameters.ValPISDiferidoLongoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Once read, this condition stays in the clause object. Any later query built through
			''' the same clause still carries it.
			''' </summary>
			Public ReadOnly Property ValCOFINSDiferidoLongoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCOFINSDiferidoLongoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValCOFINSDiferidoLongoPrazo_moa")
					Else
						where = New JoinCondition("ValCOFINSDiferidoLongoPrazo_moa", Parameters.ValCOFINSDiferidoLongoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Ends the DiferidoLongoPrazo group. The getter body differs from its neighbours only
			''' in its three string literals and its Parameters member.
			''' </summary>
			Public ReadOnly Property ValCSLLDiferidoLongoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCSLLDiferidoLongoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValCSLLDiferidoLongoPrazo_moa")
					Else
						where = New JoinCondition("ValCSLLDiferidoLongoPrazo_moa", Parameters.ValCSLLDiferidoLongoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Starts the last tax group, DiferidoAdiantamentoCli, which brings each of the four
			''' tax prefixes to six period suffixes.
			''' </summary>
			Public ReadOnly Property ValIRPJDiferidoAdiantamentoCli_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValIRPJDiferidoAdiantamentoCli_moa") Then
						where = Me._clause.JoinConditions("ValIRPJDiferidoAdiantamentoCli_moa")
					Else
						where = New JoinCondition("ValIRPJDiferidoAdiantamentoCli_moa", Parameters.ValIRPJDiferidoAdiantamentoCli_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every tax-period property, it starts with Equal. A range or inequality join on
			''' this column needs the operand changed on the returned object.
			''' </summary>
			Public ReadOnly Property ValPISDiferidoAdiantamentoCli_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValPISDiferidoAdiantamentoCli_moa") Then
						where = Me._clause.JoinConditions("ValPISDiferidoAdiantamentoCli_moa")
					Else
						where = New JoinCondition("ValPISDiferidoAdiantamentoCli_moa", Parameters.ValPISDiferidoAdiantamentoCli_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading it before or after the IRPJ and PIS columns of this group does not change
			''' the operands or values of their conditions.
			''' </summary>
			Public ReadOnly Property ValCOFINSDiferidoAdiantamentoCli_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCOFINSDiferidoAdiantamentoCli_moa") Then
						where = Me._clause.JoinConditions("ValCOFINSDiferidoAdiantamentoCli_moa")
					Else
						where = New JoinCondition("ValCOFINSDiferidoAdiantamentoCli_moa", Parameters.ValCOFINSDiferidoAdiantamentoCli_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Last of the 24 tax-period properties, which come from four tax prefixes times six
			''' period suffixes.
			''' </summary>
			Public ReadOnly Property ValCSLLDiferidoAdiantamentoCli_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCSLLDiferidoAdiantamentoCli_moa") Then
						where = Me._clause.JoinConditions("ValCSLLDiferidoAdiantamentoCli_moa")
					Else
						where = New JoinCondition("ValCSLLDiferidoAdiantamentoCli_moa", Parameters.ValCSLLDiferidoAdiantamentoCli_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Only IRPJ has these two additional-amount columns. This class has no PIS, COFINS or
			''' CSLL counterpart for them.
			''' </summary>
			Public ReadOnly Property ValAdicIRPJCurtoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					' Both additional-amount keys start with ValAdicIRPJ, so a lookup for one of
					' them never matches the ValIRPJ keys above.
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValAdicIRPJCurtoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValAdicIRPJCurtoPrazo_moa")
					Else
						where = New JoinCondition("ValAdicIRPJCurtoPrazo_moa", Parameters.ValAdicIRPJCurtoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' LongoPrazo companion of ValAdicIRPJCurtoPrazo_moa. Reading one leaves the other
			''' unregistered.
			''' </summary>
			Public ReadOnly Property ValAdicIRPJLongoPrazo_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValAdicIRPJLongoPrazo_moa") Then
						where = Me._clause.JoinConditions("ValAdicIRPJLongoPrazo_moa")
					Else
						where = New JoinCondition("ValAdicIRPJLongoPrazo_moa", Parameters.ValAdicIRPJLongoPrazo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same lookup-or-create pattern, keyed by ValEstornoRecebAcumDistrato_moa. The key,
			''' condition name and Parameters member must stay identical.
			''' </summary>
			Public ReadOnly Property ValEstornoRecebAcumDistrato_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValEstornoRecebAcumDistrato_moa") Then
						where = Me._clause.JoinConditions("ValEstornoRecebAcumDistrato_moa")
					Else
						where = New JoinCondition("ValEstornoRecebAcumDistrato_moa", Parameters.ValEstornoRecebAcumDistrato_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The two PorcBase properties follow the same pattern as the value columns. Each key
			''' is registered independently, so reading one does not register the other.
			''' </summary>
			Public ReadOnly Property PorcBaseIRPJExcedente_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					' Worked trace: on an empty clause, reading PorcBaseIRPJExcedente_moa gives 1
					' entry, reading PorcBaseCSLLExcedente_moa next gives 2, and reading the first
					' one again leaves 2.
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcBaseIRPJExcedente_moa") Then
						where = Me._clause.JoinConditions("PorcBaseIRPJExcedente_moa")
					Else
						where = New JoinCondition("PorcBaseIRPJExcedente_moa", Parameters.PorcBaseIRPJExcedente_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The percentage column gets an Equal condition just like the value columns. The
			''' getter does no type or range handling of its own beyond what the Parameters member
			''' and JoinCondition carry.
			''' </summary>
			Public ReadOnly Property PorcBaseCSLLExcedente_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcBaseCSLLExcedente_moa") Then
						where = Me._clause.JoinConditions("PorcBaseCSLLExcedente_moa")
					Else
						where = New JoinCondition("PorcBaseCSLLExcedente_moa", Parameters.PorcBaseCSLLExcedente_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' ValLimiteMajoracao_moa and PorcMajoracao_moa are separate conditions. Reading one
			''' does not add the other to the clause.
			''' </summary>
			Public ReadOnly Property ValLimiteMajoracao_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					' Worked trace: on an empty clause, reading ValLimiteMajoracao_moa twice and
					' then PorcMajoracao_moa once leaves 2 entries, one per key.
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValLimiteMajoracao_moa") Then
						where = Me._clause.JoinConditions("ValLimiteMajoracao_moa")
					Else
						where = New JoinCondition("ValLimiteMajoracao_moa", Parameters.ValLimiteMajoracao_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Final getter. It returns the clause's own condition for PorcMajoracao_moa, so a
			''' caller can go straight into that condition's members on the result of the read.
			''' </summary>
			Public ReadOnly Property PorcMajoracao_moa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcMajoracao_moa") Then
						where = Me._clause.JoinConditions("PorcMajoracao_moa")
					Else
						where = New JoinCondition("PorcMajoracao_moa", Parameters.PorcMajoracao_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


		End Class

	End Class
#End Region

#Region "Nested class DynamicQuery.ListJoinsParameter"
	''' <summary>
	''' Keeps this proxy out of COM type exposure even if the assembly as a whole is COM-visible.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' This indexer shadows the base one by name and signature and returns the typed
		''' JoinClause. Code that indexes through a ListJoinsParameter reference still reaches the
		''' base indexer and gets the untyped item.
		''' </summary>
		Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As _MapaOrcamentoAtualizado.JoinClause
			Get
				' An unknown alias yields Nothing rather than an exception, so callers must test
				' the result before using it.
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built on every access, so two reads of the same
					' alias give two different wrapper objects. Do not compare them by reference.
					Return New _MapaOrcamentoAtualizado.JoinClause(MyBase.Item(JoinedAlias))
				Else
					' The miss path never calls the base indexer, so for an unknown alias no
					' untyped item is read and no wrapper is built.
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region

End Class
#End If
