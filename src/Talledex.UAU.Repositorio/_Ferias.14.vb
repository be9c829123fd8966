' Builds equality join conditions on Ferias columns and offers a lookup of joined clauses by
' alias. TearOffJoinParameter has one read-only property per column, and each getter works on the
' shared _clause. The getter looks up its column name in JoinConditions. If the name is missing,
' it builds a JoinCondition from the column's entry in _Ferias.Parameters, the Equal operand and
' the "Ferias" name, then registers it. Repeated reads of a property therefore return the one
' condition already held. JoinsProxy extends ListJoinsParameter and, given an alias, wraps the
' stored entry in a new JoinClause or returns Nothing.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Classe abstrata para o acesso aos dados de: Ferias
''' </summary>
Partial Public MustInherit Class _Ferias
	Inherits SqlClientEntity

#Region "Where Clause"

	''' <summary>
	''' Classe del acesso general de Ferias.
	''' </summary>
	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: Coletiva_Fer
			''' </summary>
			Public ReadOnly Property Coletiva_Fer() As JoinCondition
				Get
					' Each getter follows get-or-create: it reuses the condition already in
					' _clause for this column, or builds and registers one. Reading the property
					' therefore changes _clause the first time, even when the caller only inspects
					' the result.
					Dim where As JoinCondition
					' The lookup key is a literal with the same text as the name passed to the new
					' condition below. Keep the two identical, so a later read finds the condition
					' this getter registered.
					If _clause.JoinConditions.ContainsKey("Coletiva_Fer") Then
						' Trace: a second read of Coletiva_Fer lands here and returns the stored
						' instance. Anything set on it by the first caller is still present, and
						' _clause keeps one entry for the column, not two.
						where = _clause.JoinConditions("Coletiva_Fer")
					Else
						' On a miss, the new condition pairs the column name with its entry in
						' _Ferias.Parameters and starts with Operand.Equal as its comparison.
						where = New JoinCondition("Coletiva_Fer", _Ferias.Parameters.Coletiva_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						' Registering before returning is what sends the next read down the
						' ContainsKey branch. Without this step, every read would hand out a fresh
						' condition that _clause does not hold.
						_clause.AddJoinCondition(where)
					End If

					' The caller gets the same reference that _clause now holds, so work done
					' through it acts on the registered condition.
					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: NumProc_Fer
			''' </summary>
			Public ReadOnly Property NumProc_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same get-or-create as Coletiva_Fer, keyed by "NumProc_Fer": the first read
					' registers the condition and later reads reuse it.
					If _clause.JoinConditions.ContainsKey("NumProc_Fer") Then
						where = _clause.JoinConditions("NumProc_Fer")
					Else
						where = New JoinCondition("NumProc_Fer", _Ferias.Parameters.NumProc_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						' The add happens only on the miss branch, so reads through this getter
						' never add a second condition under this key.
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: DescVerbaFixa_Fer
			''' </summary>
			Public ReadOnly Property DescVerbaFixa_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' On a hit, construction is skipped entirely, so _Ferias.Parameters is
					' consulted only on the first read of this column.
					If _clause.JoinConditions.ContainsKey("DescVerbaFixa_Fer") Then
						where = _clause.JoinConditions("DescVerbaFixa_Fer")
					Else
						where = New JoinCondition("DescVerbaFixa_Fer", _Ferias.Parameters.DescVerbaFixa_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: CalcDsrHxAdicNot_Fer
			''' </summary>
			Public ReadOnly Property CalcDsrHxAdicNot_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CalcDsrHxAdicNot_Fer") Then
						where = _clause.JoinConditions("CalcDsrHxAdicNot_Fer")
					Else
						' Built with the matching Parameters entry and the "Ferias" name, as in
						' every getter of this class, so each condition created here names the
						' same source.
						where = New JoinCondition("CalcDsrHxAdicNot_Fer", _Ferias.Parameters.CalcDsrHxAdicNot_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: CalcSobPerAquisitivo_Fer
			''' </summary>
			Public ReadOnly Property CalcSobPerAquisitivo_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' If some other code path has already placed a condition under this name in
					' _clause, that condition is returned rather than a new one.
					If _clause.JoinConditions.ContainsKey("CalcSobPerAquisitivo_Fer") Then
						where = _clause.JoinConditions("CalcSobPerAquisitivo_Fer")
					Else
						where = New JoinCondition("CalcSobPerAquisitivo_Fer", _Ferias.Parameters.CalcSobPerAquisitivo_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: EmpresaProc_Fer
			''' </summary>
			Public ReadOnly Property EmpresaProc_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("EmpresaProc_Fer") Then
						where = _clause.JoinConditions("EmpresaProc_Fer")
					Else
						' Equal is only the starting operand set at creation. A later read returns
						' the stored condition as it is, whatever has been done to it since.
						where = New JoinCondition("EmpresaProc_Fer", _Ferias.Parameters.EmpresaProc_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: ObraProc_Fer
			''' </summary>
			Public ReadOnly Property ObraProc_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same pattern keyed by "ObraProc_Fer". Reading this, EmpresaProc_Fer and
					' NumProc_Fer registers three separate conditions, one per key.
					If _clause.JoinConditions.ContainsKey("ObraProc_Fer") Then
						where = _clause.JoinConditions("ObraProc_Fer")
					Else
						where = New JoinCondition("ObraProc_Fer", _Ferias.Parameters.ObraProc_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: ValTribFgtsD_Fer
			''' </summary>
			Public ReadOnly Property ValTribFgtsD_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValTribFgtsD_Fer") Then
						where = _clause.JoinConditions("ValTribFgtsD_Fer")
					Else
						' The empty string and the False and Nothing arguments are identical in
						' every getter here. Only the name and the Parameters entry change from
						' column to column.
						where = New JoinCondition("ValTribFgtsD_Fer", _Ferias.Parameters.ValTribFgtsD_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: ValFgtsD_Fer
			''' </summary>
			Public ReadOnly Property ValFgtsD_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' The key differs from "ValTribFgtsD_Fer", so the two FGTS columns keep
					' separate conditions in _clause.
					If _clause.JoinConditions.ContainsKey("ValFgtsD_Fer") Then
						where = _clause.JoinConditions("ValFgtsD_Fer")
					Else
						where = New JoinCondition("ValFgtsD_Fer", _Ferias.Parameters.ValFgtsD_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: LicencaRemunerada_Fer
			''' </summary>
			Public ReadOnly Property LicencaRemunerada_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("LicencaRemunerada_Fer") Then
						where = _clause.JoinConditions("LicencaRemunerada_Fer")
					Else
						' Created only on a miss, so a condition already held for this column is
						' never replaced by a fresh default.
						where = New JoinCondition("LicencaRemunerada_Fer", _Ferias.Parameters.LicencaRemunerada_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: CAP_Fer
			''' </summary>
			Public ReadOnly Property CAP_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' The key keeps the uppercase spelling CAP exactly as the property does. The
					' literal must stay in step with the constructor argument on the miss branch.
					If _clause.JoinConditions.ContainsKey("CAP_Fer") Then
						where = _clause.JoinConditions("CAP_Fer")
					Else
						where = New JoinCondition("CAP_Fer", _Ferias.Parameters.CAP_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: ValTribIrrf_Fer
			''' </summary>
			Public ReadOnly Property ValTribIrrf_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValTribIrrf_Fer") Then
						where = _clause.JoinConditions("ValTribIrrf_Fer")
					Else
						where = New JoinCondition("ValTribIrrf_Fer", _Ferias.Parameters.ValTribIrrf_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						' Registration and return share one reference, so a caller that discards
						' the returned value still leaves the condition in _clause.
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: AbonoAntesDepois_Fer
			''' </summary>
			Public ReadOnly Property AbonoAntesDepois_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Trace: the first read misses, so a condition is built and added. The second
					' read hits, so this branch returns that first instance.
					If _clause.JoinConditions.ContainsKey("AbonoAntesDepois_Fer") Then
						where = _clause.JoinConditions("AbonoAntesDepois_Fer")
					Else
						where = New JoinCondition("AbonoAntesDepois_Fer", _Ferias.Parameters.AbonoAntesDepois_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: QtdeDiasAbono_Fer
			''' </summary>
			Public ReadOnly Property QtdeDiasAbono_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("QtdeDiasAbono_Fer") Then
						where = _clause.JoinConditions("QtdeDiasAbono_Fer")
					Else
						' The Parameters member used here has the same name as the key,
						' QtdeDiasAbono_Fer, which keeps the lookup, the condition name and the
						' parameter aligned.
						where = New JoinCondition("QtdeDiasAbono_Fer", _Ferias.Parameters.QtdeDiasAbono_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: AvosInteiroFracionado_Fer
			''' </summary>
			Public ReadOnly Property AvosInteiroFracionado_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' A hit returns the stored object without comparing its parameter or operand
					' to the defaults below.
					If _clause.JoinConditions.ContainsKey("AvosInteiroFracionado_Fer") Then
						where = _clause.JoinConditions("AvosInteiroFracionado_Fer")
					Else
						where = New JoinCondition("AvosInteiroFracionado_Fer", _Ferias.Parameters.AvosInteiroFracionado_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: FeriasConvencao_Fer
			''' </summary>
			Public ReadOnly Property FeriasConvencao_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("FeriasConvencao_Fer") Then
						where = _clause.JoinConditions("FeriasConvencao_Fer")
					Else
						' Created with the Equal operand and the "Ferias" name on the first read
						' only.
						where = New JoinCondition("FeriasConvencao_Fer", _Ferias.Parameters.FeriasConvencao_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: DataIniFerias_Fer
			''' </summary>
			Public ReadOnly Property DataIniFerias_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' DataIniFerias_Fer and DataFimFerias_Fer are separate keys. Conditions on
					' both columns take two reads, which register two conditions.
					If _clause.JoinConditions.ContainsKey("DataIniFerias_Fer") Then
						where = _clause.JoinConditions("DataIniFerias_Fer")
					Else
						where = New JoinCondition("DataIniFerias_Fer", _Ferias.Parameters.DataIniFerias_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: DataFimFerias_Fer
			''' </summary>
			Public ReadOnly Property DataFimFerias_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataFimFerias_Fer") Then
						where = _clause.JoinConditions("DataFimFerias_Fer")
					Else
						where = New JoinCondition("DataFimFerias_Fer", _Ferias.Parameters.DataFimFerias_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						' Registered under "DataFimFerias_Fer", independent of the start-date
						' condition, so reading one never creates the other.
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: CodCargo_Fer
			''' </summary>
			Public ReadOnly Property CodCargo_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Lookup by "CodCargo_Fer": reads after the first return the registered
					' instance.
					If _clause.JoinConditions.ContainsKey("CodCargo_Fer") Then
						where = _clause.JoinConditions("CodCargo_Fer")
					Else
						where = New JoinCondition("CodCargo_Fer", _Ferias.Parameters.CodCargo_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: NumFunc_Fer
			''' </summary>
			Public ReadOnly Property NumFunc_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same get-or-create keyed by "NumFunc_Fer". Each distinct column read adds at
					' most one entry to _clause.
					If _clause.JoinConditions.ContainsKey("NumFunc_Fer") Then
						where = _clause.JoinConditions("NumFunc_Fer")
					Else
						where = New JoinCondition("NumFunc_Fer", _Ferias.Parameters.NumFunc_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: CodDep_Fer
			''' </summary>
			Public ReadOnly Property CodDep_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodDep_Fer") Then
						where = _clause.JoinConditions("CodDep_Fer")
					Else
						' Built with _Ferias.Parameters.CodDep_Fer on a miss, then added so later
						' reads find it.
						where = New JoinCondition("CodDep_Fer", _Ferias.Parameters.CodDep_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: MediasHoraExtraSeparada_Fer
			''' </summary>
			Public ReadOnly Property MediasHoraExtraSeparada_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Reading this getter only to test whether the column is joined still
					' registers a condition, because the miss branch always adds one.
					If _clause.JoinConditions.ContainsKey("MediasHoraExtraSeparada_Fer") Then
						where = _clause.JoinConditions("MediasHoraExtraSeparada_Fer")
					Else
						where = New JoinCondition("MediasHoraExtraSeparada_Fer", _Ferias.Parameters.MediasHoraExtraSeparada_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: Observacao_Fer
			''' </summary>
			Public ReadOnly Property Observacao_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Observacao_Fer") Then
						where = _clause.JoinConditions("Observacao_Fer")
					Else
						' The Observacao_Fer condition starts with the same Equal operand as every
						' other column here.
						where = New JoinCondition("Observacao_Fer", _Ferias.Parameters.Observacao_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: QtdeDiasLicRemunerada_Fer
			''' </summary>
			Public ReadOnly Property QtdeDiasLicRemunerada_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Keyed by its own full name, so it does not collide with the
					' QtdeDiasAbono_Fer entry despite the shared prefix.
					If _clause.JoinConditions.ContainsKey("QtdeDiasLicRemunerada_Fer") Then
						where = _clause.JoinConditions("QtdeDiasLicRemunerada_Fer")
					Else
						where = New JoinCondition("QtdeDiasLicRemunerada_Fer", _Ferias.Parameters.QtdeDiasLicRemunerada_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: QtdeDiasNConsiderados_fer
			''' </summary>
			Public ReadOnly Property QtdeDiasNConsiderados_fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' The key ends in lowercase _fer, matching the property and the Parameters
					' member as written. Keep the literal exactly as spelled.
					If _clause.JoinConditions.ContainsKey("QtdeDiasNConsiderados_fer") Then
						where = _clause.JoinConditions("QtdeDiasNConsiderados_fer")
					Else
						where = New JoinCondition("QtdeDiasNConsiderados_fer", _Ferias.Parameters.QtdeDiasNConsiderados_fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: AbonoDasFaltas_fer
			''' </summary>
			Public ReadOnly Property AbonoDasFaltas_fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Lowercase _fer suffix here too. The lookup literal and the constructor name
					' use the same spelling.
					If _clause.JoinConditions.ContainsKey("AbonoDasFaltas_fer") Then
						where = _clause.JoinConditions("AbonoDasFaltas_fer")
					Else
						where = New JoinCondition("AbonoDasFaltas_fer", _Ferias.Parameters.AbonoDasFaltas_fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: DobroParcial_fer
			''' </summary>
			Public ReadOnly Property DobroParcial_fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same get-or-create with the lowercase _fer key; the first read registers the
					' condition.
					If _clause.JoinConditions.ContainsKey("DobroParcial_fer") Then
						where = _clause.JoinConditions("DobroParcial_fer")
					Else
						where = New JoinCondition("DobroParcial_fer", _Ferias.Parameters.DobroParcial_fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: CalculoUmTerco_Fer
			''' </summary>
			Public ReadOnly Property CalculoUmTerco_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CalculoUmTerco_Fer") Then
						where = _clause.JoinConditions("CalculoUmTerco_Fer")
					Else
						' Added to _clause only after a failed lookup, so a second read returns
						' this instance.
						where = New JoinCondition("CalculoUmTerco_Fer", _Ferias.Parameters.CalculoUmTerco_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: NumFerSemUmTerco_Fer
			''' </summary>
			Public ReadOnly Property NumFerSemUmTerco_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' The key and the Parameters member both read NumFerSemUmTerco_Fer, which
					' keeps lookup and creation aligned.
					If _clause.JoinConditions.ContainsKey("NumFerSemUmTerco_Fer") Then
						where = _clause.JoinConditions("NumFerSemUmTerco_Fer")
					Else
						where = New JoinCondition("NumFerSemUmTerco_Fer", _Ferias.Parameters.NumFerSemUmTerco_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: RemuneracaoUmTerco_Fer
			''' </summary>
			Public ReadOnly Property RemuneracaoUmTerco_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' The stored instance is returned on a hit, carrying any state given to it
					' after creation.
					If _clause.JoinConditions.ContainsKey("RemuneracaoUmTerco_Fer") Then
						where = _clause.JoinConditions("RemuneracaoUmTerco_Fer")
					Else
						where = New JoinCondition("RemuneracaoUmTerco_Fer", _Ferias.Parameters.RemuneracaoUmTerco_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: BaseBrutaIRRF_Fer
			''' </summary>
			Public ReadOnly Property BaseBrutaIRRF_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("BaseBrutaIRRF_Fer") Then
						where = _clause.JoinConditions("BaseBrutaIRRF_Fer")
					Else
						' On a miss, the condition uses _Ferias.Parameters.BaseBrutaIRRF_Fer with
						' Equal and the "Ferias" name.
						where = New JoinCondition("BaseBrutaIRRF_Fer", _Ferias.Parameters.BaseBrutaIRRF_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: VlrDedIRRFPensao_Fer
			''' </summary>
			Public ReadOnly Property VlrDedIRRFPensao_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Lookup by "VlrDedIRRFPensao_Fer"; it is kept apart from the dependant
					' deduction key below.
					If _clause.JoinConditions.ContainsKey("VlrDedIRRFPensao_Fer") Then
						where = _clause.JoinConditions("VlrDedIRRFPensao_Fer")
					Else
						where = New JoinCondition("VlrDedIRRFPensao_Fer", _Ferias.Parameters.VlrDedIRRFPensao_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: VlrDedIRRFDependente_Fer
			''' </summary>
			Public ReadOnly Property VlrDedIRRFDependente_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Distinct key from VlrDedIRRFPensao_Fer, so both deductions can hold
					' conditions in _clause at once.
					If _clause.JoinConditions.ContainsKey("VlrDedIRRFDependente_Fer") Then
						where = _clause.JoinConditions("VlrDedIRRFDependente_Fer")
					Else
						where = New JoinCondition("VlrDedIRRFDependente_Fer", _Ferias.Parameters.VlrDedIRRFDependente_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: IndicaCalculoIRRF_Fer
			''' </summary>
			Public ReadOnly Property IndicaCalculoIRRF_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("IndicaCalculoIRRF_Fer") Then
						where = _clause.JoinConditions("IndicaCalculoIRRF_Fer")
					Else
						' Created and registered on the first read only.
						where = New JoinCondition("IndicaCalculoIRRF_Fer", _Ferias.Parameters.IndicaCalculoIRRF_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Adiciona uma Juncao na procedure pela coluna: DataPrevistaPgto_Fer
			''' </summary>
			Public ReadOnly Property DataPrevistaPgto_Fer() As JoinCondition
				Get
					Dim where As JoinCondition
					' Last column getter; it follows the same get-or-create as the rest.
					If _clause.JoinConditions.ContainsKey("DataPrevistaPgto_Fer") Then
						where = _clause.JoinConditions("DataPrevistaPgto_Fer")
					Else
						where = New JoinCondition("DataPrevistaPgto_Fer", _Ferias.Parameters.DataPrevistaPgto_Fer, "", WhereParameter.Operand.Equal, False, Nothing, "Ferias")
						_clause.AddJoinCondition(where)
					End If

					' The returned reference is the one _clause holds for "DataPrevistaPgto_Fer".
					Return where
				End Get
			End Property


		End Class


	End Class

	''' <summary>
	''' Classe del acesso a las tablas relacionadas con Ferias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Parameterless constructor with an empty body; Visual Basic calls the base
		''' ListJoinsParameter constructor implicitly.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Retorna el objeto join relacionado al alias pasado por parámetro.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Checks for the alias before reading, so an unknown alias returns Nothing rather
				' than reaching the base indexer.
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is built around the stored entry on each call, so two reads
					' of one alias give two wrapper objects, not one reference.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Callers must test for Nothing before using the result, because a missing
					' alias is reported this way, not by an exception.
					Return Nothing
				End If
			End Get
		End Property

	End Class

#End Region


End Class
