' Exposes one join condition per Vendas column inside the nested TearOffJoinParameter class,
' building each one on its first read and reusing it afterwards. Every getter looks its column
' name up in _clause.JoinConditions. On a miss it builds a JoinCondition from that name, the
' matching _Vendas.Parameters member, an empty string, WhereParameter.Operand.Equal, False,
' Nothing and the string "Vendas", and hands it to _clause.AddJoinCondition. The getters share
' only _clause, so _clause must be set before any of them is read. The order of first reads is the
' order in which AddJoinCondition receives the conditions.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Vendas
	Inherits SqlClientEntity

#Region "Where Clause"
   Partial Public Class JoinClause

       Partial Public Class TearOffJoinParameter

		''' <summary>
		''' Like every getter below, this one reads before it writes. Reading it twice on the same
		''' _clause returns the condition registered the first time, provided AddJoinCondition
		''' stores it under the same string that ContainsKey checks here.
		''' </summary>
		Public ReadOnly Property ValProvisaoLongo_Ven() As JoinCondition
			Get
				Dim e As JoinCondition
				' The dictionary check stops repeated reads from adding a second condition for the
				' same column. Without it, each read would call AddJoinCondition again.
				If _clause.JoinConditions.ContainsKey("ValProvisaoLongo_Ven") Then
					e = _clause.JoinConditions("ValProvisaoLongo_Ven")
				Else
					' A new condition starts with WhereParameter.Operand.Equal, so a caller who
					' needs another operator must change it on the returned condition, not here.
					e = New JoinCondition("ValProvisaoLongo_Ven", _Vendas.Parameters.ValProvisaoLongo_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					' Registration comes before the return, so the caller never receives a
					' condition that _clause has not also been given.
					_clause.AddJoinCondition(e)
				End If
				' Trace: on an empty clause the first read takes the Else branch and adds one
				' condition. A second read takes the first branch, so the clause still holds a
				' single entry for ValProvisaoLongo_Ven.
				Return e
			End Get
		End Property

		''' <summary>
		''' The lookup key and the name passed to JoinCondition are the same literal,
		''' CapProvisaoCurto_Ven. Changing one without the other stops the first branch from ever
		''' finding the condition this getter added.
		''' </summary>
		Public ReadOnly Property CapProvisaoCurto_Ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("CapProvisaoCurto_Ven") Then
					e = _clause.JoinConditions("CapProvisaoCurto_Ven")
				Else
					e = New JoinCondition("CapProvisaoCurto_Ven", _Vendas.Parameters.CapProvisaoCurto_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same lookup-or-create pattern, keyed on CapProvisaoLongo_Ven. A read never removes or
		''' replaces an existing entry.
		''' </summary>
		Public ReadOnly Property CapProvisaoLongo_Ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("CapProvisaoLongo_Ven") Then
					e = _clause.JoinConditions("CapProvisaoLongo_Ven")
				Else
					e = New JoinCondition("CapProvisaoLongo_Ven", _Vendas.Parameters.CapProvisaoLongo_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' The key here ends in lowercase _ven while the ones above end in _Ven. Each literal
		''' matches its Parameters member exactly, and it should stay as written.
		''' </summary>
		Public ReadOnly Property CarenciaAtrasoCorrecao_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_ven") Then
					e = _clause.JoinConditions("CarenciaAtrasoCorrecao_ven")
				Else
					e = New JoinCondition("CarenciaAtrasoCorrecao_ven", _Vendas.Parameters.CarenciaAtrasoCorrecao_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Reading this property has a side effect on a clause that lacks the key: the clause gains
		''' a condition even if the caller never sets anything on it.
		''' </summary>
		Public ReadOnly Property AntecipaCorrecao_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("AntecipaCorrecao_ven") Then
					e = _clause.JoinConditions("AntecipaCorrecao_ven")
				Else
					e = New JoinCondition("AntecipaCorrecao_ven", _Vendas.Parameters.AntecipaCorrecao_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' If _clause is Nothing, the ContainsKey call throws NullReferenceException before any
		''' condition is built.
		''' </summary>
		Public ReadOnly Property CobrarJurosRecPosChave_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("CobrarJurosRecPosChave_ven") Then
					e = _clause.JoinConditions("CobrarJurosRecPosChave_ven")
				Else
					e = New JoinCondition("CobrarJurosRecPosChave_ven", _Vendas.Parameters.CobrarJurosRecPosChave_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' The key keeps the uppercase _Ven ending of DataIniContrato_Ven. The lookup uses the
		''' string exactly as written, so callers see whatever case rule the JoinConditions
		''' collection applies.
		''' </summary>
		Public ReadOnly Property DataIniContrato_Ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataIniContrato_Ven") Then
					e = _clause.JoinConditions("DataIniContrato_Ven")
				Else
					e = New JoinCondition("DataIniContrato_Ven", _Vendas.Parameters.DataIniContrato_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Separate key from DataIniContrato_Ven, so reading both properties adds two independent
		''' conditions rather than one shared condition.
		''' </summary>
		Public ReadOnly Property DataFimContrato_Ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataFimContrato_Ven") Then
					e = _clause.JoinConditions("DataFimContrato_Ven")
				Else
					e = New JoinCondition("DataFimContrato_Ven", _Vendas.Parameters.DataFimContrato_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Each getter builds its condition with the same trailing arguments: an empty string,
		''' False, Nothing and "Vendas". Only the name and the Parameters member differ from
		''' property to property.
		''' </summary>
		Public ReadOnly Property TipoFianca_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("TipoFianca_ven") Then
					e = _clause.JoinConditions("TipoFianca_ven")
				Else
					e = New JoinCondition("TipoFianca_ven", _Vendas.Parameters.TipoFianca_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Txt1Fianca_ven, Txt2Fianca_ven and Txt3Fianca_ven are three distinct keys. Reading all
		''' three adds three conditions, one per column.
		''' </summary>
		Public ReadOnly Property Txt1Fianca_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("Txt1Fianca_ven") Then
					e = _clause.JoinConditions("Txt1Fianca_ven")
				Else
					e = New JoinCondition("Txt1Fianca_ven", _Vendas.Parameters.Txt1Fianca_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same pattern as Txt1Fianca_ven, using its own key and its own Parameters member.
		''' </summary>
		Public ReadOnly Property Txt2Fianca_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("Txt2Fianca_ven") Then
					e = _clause.JoinConditions("Txt2Fianca_ven")
				Else
					e = New JoinCondition("Txt2Fianca_ven", _Vendas.Parameters.Txt2Fianca_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Last of the three Txt keys. A first read adds it after whatever conditions were read
		''' earlier.
		''' </summary>
		Public ReadOnly Property Txt3Fianca_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("Txt3Fianca_ven") Then
					e = _clause.JoinConditions("Txt3Fianca_ven")
				Else
					e = New JoinCondition("Txt3Fianca_ven", _Vendas.Parameters.Txt3Fianca_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Read-only property: callers cannot assign a different condition to this name and can
		''' only act on the one returned.
		''' </summary>
		Public ReadOnly Property DataFianca_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataFianca_ven") Then
					e = _clause.JoinConditions("DataFianca_ven")
				Else
					e = New JoinCondition("DataFianca_ven", _Vendas.Parameters.DataFianca_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' The condition returned here is found again by name on later reads, so settings applied
		''' to it through one read are seen through the next.
		''' </summary>
		Public ReadOnly Property ValFianca_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValFianca_ven") Then
					e = _clause.JoinConditions("ValFianca_ven")
				Else
					e = New JoinCondition("ValFianca_ven", _Vendas.Parameters.ValFianca_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Once this getter has added the key, the Else branch runs for it no more than once per
		''' clause.
		''' </summary>
		Public ReadOnly Property NomeSegIncendio_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("NomeSegIncendio_ven") Then
					e = _clause.JoinConditions("NomeSegIncendio_ven")
				Else
					e = New JoinCondition("NomeSegIncendio_ven", _Vendas.Parameters.NomeSegIncendio_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same pattern; the name literal and the lookup literal are both ApoliceSegIncendio_ven.
		''' </summary>
		Public ReadOnly Property ApoliceSegIncendio_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("ApoliceSegIncendio_ven") Then
					e = _clause.JoinConditions("ApoliceSegIncendio_ven")
				Else
					e = New JoinCondition("ApoliceSegIncendio_ven", _Vendas.Parameters.ApoliceSegIncendio_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' On a clause that already holds ValSegIncendio_ven, the getter returns the stored entry
		''' without building anything.
		''' </summary>
		Public ReadOnly Property ValSegIncendio_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValSegIncendio_ven") Then
					e = _clause.JoinConditions("ValSegIncendio_ven")
				Else
					e = New JoinCondition("ValSegIncendio_ven", _Vendas.Parameters.ValSegIncendio_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' A first read appends this condition after any conditions already registered by earlier
		''' first reads.
		''' </summary>
		Public ReadOnly Property DataVencSegIncendio_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataVencSegIncendio_ven") Then
					e = _clause.JoinConditions("DataVencSegIncendio_ven")
				Else
					e = New JoinCondition("DataVencSegIncendio_ven", _Vendas.Parameters.DataVencSegIncendio_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same lookup-or-create steps. No value is compared or validated here; the getter only
		''' supplies the condition object.
		''' </summary>
		Public ReadOnly Property MultaFracionada_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("MultaFracionada_ven") Then
					e = _clause.JoinConditions("MultaFracionada_ven")
				Else
					e = New JoinCondition("MultaFracionada_ven", _Vendas.Parameters.MultaFracionada_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' The False and Nothing arguments are identical for every column, so no property in this
		''' class differs from the others except by name.
		''' </summary>
		Public ReadOnly Property AntecipaJurosLinear_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("AntecipaJurosLinear_ven") Then
					e = _clause.JoinConditions("AntecipaJurosLinear_ven")
				Else
					e = New JoinCondition("AntecipaJurosLinear_ven", _Vendas.Parameters.AntecipaJurosLinear_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Reading this property on two different clause instances yields two separate conditions,
		''' because each lookup checks only its own _clause.
		''' </summary>
		Public ReadOnly Property ValDescontoImposto_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValDescontoImposto_ven") Then
					e = _clause.JoinConditions("ValDescontoImposto_ven")
				Else
					e = New JoinCondition("ValDescontoImposto_ven", _Vendas.Parameters.ValDescontoImposto_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same pattern, keyed on PeriodoMesReajuste_ven; the Equal default applies here as well.
		''' </summary>
		Public ReadOnly Property PeriodoMesReajuste_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("PeriodoMesReajuste_ven") Then
					e = _clause.JoinConditions("PeriodoMesReajuste_ven")
				Else
					e = New JoinCondition("PeriodoMesReajuste_ven", _Vendas.Parameters.PeriodoMesReajuste_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' HistLanc_ven, HistLancRec_ven and HistLancJurosCorrecao_ven are separate keys. Matching
		''' is on the whole string, not on a shared prefix.
		''' </summary>
		Public ReadOnly Property HistLanc_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("HistLanc_ven") Then
					e = _clause.JoinConditions("HistLanc_ven")
				Else
					e = New JoinCondition("HistLanc_ven", _Vendas.Parameters.HistLanc_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Distinct from HistLanc_ven even though the names share a prefix.
		''' </summary>
		Public ReadOnly Property HistLancRec_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("HistLancRec_ven") Then
					e = _clause.JoinConditions("HistLancRec_ven")
				Else
					e = New JoinCondition("HistLancRec_ven", _Vendas.Parameters.HistLancRec_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Third of the HistLanc keys; its first read adds its own condition.
		''' </summary>
		Public ReadOnly Property HistLancJurosCorrecao_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("HistLancJurosCorrecao_ven") Then
					e = _clause.JoinConditions("HistLancJurosCorrecao_ven")
				Else
					e = New JoinCondition("HistLancJurosCorrecao_ven", _Vendas.Parameters.HistLancJurosCorrecao_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same lookup-or-create steps. The boolean argument passed to JoinCondition is False here
		''' as everywhere else in this class.
		''' </summary>
		Public ReadOnly Property ZerarCorrecaoNegativa_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("ZerarCorrecaoNegativa_ven") Then
					e = _clause.JoinConditions("ZerarCorrecaoNegativa_ven")
				Else
					e = New JoinCondition("ZerarCorrecaoNegativa_ven", _Vendas.Parameters.ZerarCorrecaoNegativa_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' On a miss, the new condition is passed to AddJoinCondition before it is returned.
		''' </summary>
		Public ReadOnly Property JuroAtrasoMensal_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("JuroAtrasoMensal_ven") Then
					e = _clause.JoinConditions("JuroAtrasoMensal_ven")
				Else
					e = New JoinCondition("JuroAtrasoMensal_ven", _Vendas.Parameters.JuroAtrasoMensal_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same pattern, keyed on CorrecaoCrescente_ven.
		''' </summary>
		Public ReadOnly Property CorrecaoCrescente_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("CorrecaoCrescente_ven") Then
					e = _clause.JoinConditions("CorrecaoCrescente_ven")
				Else
					e = New JoinCondition("CorrecaoCrescente_ven", _Vendas.Parameters.CorrecaoCrescente_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' The key SPEDPisCofins_ven is used exactly as written, mixed case included, for both the
		''' lookup and the new condition's name.
		''' </summary>
		Public ReadOnly Property SPEDPisCofins_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("SPEDPisCofins_ven") Then
					e = _clause.JoinConditions("SPEDPisCofins_ven")
				Else
					e = New JoinCondition("SPEDPisCofins_ven", _Vendas.Parameters.SPEDPisCofins_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same pattern; repeated reads return the condition that the first read added.
		''' </summary>
		Public ReadOnly Property CorrecaoAtrasoPerson_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("CorrecaoAtrasoPerson_ven") Then
					e = _clause.JoinConditions("CorrecaoAtrasoPerson_ven")
				Else
					e = New JoinCondition("CorrecaoAtrasoPerson_ven", _Vendas.Parameters.CorrecaoAtrasoPerson_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Keyed on ContratoCEF_ven; the uppercase letters in the middle of the literal are part of
		''' the key.
		''' </summary>
		Public ReadOnly Property ContratoCEF_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("ContratoCEF_ven") Then
					e = _clause.JoinConditions("ContratoCEF_ven")
				Else
					e = New JoinCondition("ContratoCEF_ven", _Vendas.Parameters.ContratoCEF_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' A short key like Atividade_ven follows the same rule: it matches only the full string,
		''' never a prefix.
		''' </summary>
		Public ReadOnly Property Atividade_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("Atividade_ven") Then
					e = _clause.JoinConditions("Atividade_ven")
				Else
					e = New JoinCondition("Atividade_ven", _Vendas.Parameters.Atividade_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' ValProvisaoCurtoBaixa_ven and ValProvisaoLongoBaixa_ven are two keys, so each gets its
		''' own condition.
		''' </summary>
		Public ReadOnly Property ValProvisaoCurtoBaixa_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValProvisaoCurtoBaixa_ven") Then
					e = _clause.JoinConditions("ValProvisaoCurtoBaixa_ven")
				Else
					e = New JoinCondition("ValProvisaoCurtoBaixa_ven", _Vendas.Parameters.ValProvisaoCurtoBaixa_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same pattern as ValProvisaoCurtoBaixa_ven, using the Longo key.
		''' </summary>
		Public ReadOnly Property ValProvisaoLongoBaixa_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValProvisaoLongoBaixa_ven") Then
					e = _clause.JoinConditions("ValProvisaoLongoBaixa_ven")
				Else
					e = New JoinCondition("ValProvisaoLongoBaixa_ven", _Vendas.Parameters.ValProvisaoLongoBaixa_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' The Cessao keys are distinct from the Baixa keys above, so a clause can hold all four at
		''' once.
		''' </summary>
		Public ReadOnly Property ValProvisaoCurtoCessao_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValProvisaoCurtoCessao_ven") Then
					e = _clause.JoinConditions("ValProvisaoCurtoCessao_ven")
				Else
					e = New JoinCondition("ValProvisaoCurtoCessao_ven", _Vendas.Parameters.ValProvisaoCurtoCessao_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Last of the ValProvisao group; a first read appends it after any earlier additions.
		''' </summary>
		Public ReadOnly Property ValProvisaoLongoCessao_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValProvisaoLongoCessao_ven") Then
					e = _clause.JoinConditions("ValProvisaoLongoCessao_ven")
				Else
					e = New JoinCondition("ValProvisaoLongoCessao_ven", _Vendas.Parameters.ValProvisaoLongoCessao_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' CapProvisaoCurtoBaixa_ven is a different key from CapProvisaoCurto_Ven near the top, so
		''' reading both adds two conditions.
		''' </summary>
		Public ReadOnly Property CapProvisaoCurtoBaixa_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("CapProvisaoCurtoBaixa_ven") Then
					e = _clause.JoinConditions("CapProvisaoCurtoBaixa_ven")
				Else
					e = New JoinCondition("CapProvisaoCurtoBaixa_ven", _Vendas.Parameters.CapProvisaoCurtoBaixa_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Likewise distinct from CapProvisaoLongo_Ven; the Baixa suffix makes it a separate entry.
		''' </summary>
		Public ReadOnly Property CapProvisaoLongoBaixa_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("CapProvisaoLongoBaixa_ven") Then
					e = _clause.JoinConditions("CapProvisaoLongoBaixa_ven")
				Else
					e = New JoinCondition("CapProvisaoLongoBaixa_ven", _Vendas.Parameters.CapProvisaoLongoBaixa_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same lookup-or-create steps for HistLancBaixaProvisao_ven; it does not share state with
		''' the other HistLanc getters.
		''' </summary>
		Public ReadOnly Property HistLancBaixaProvisao_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("HistLancBaixaProvisao_ven") Then
					e = _clause.JoinConditions("HistLancBaixaProvisao_ven")
				Else
					e = New JoinCondition("HistLancBaixaProvisao_ven", _Vendas.Parameters.HistLancBaixaProvisao_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same pattern, keyed on Validador_ven; the getter only supplies the condition and checks
		''' nothing itself.
		''' </summary>
		Public ReadOnly Property Validador_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("Validador_ven") Then
					e = _clause.JoinConditions("Validador_ven")
				Else
					e = New JoinCondition("Validador_ven", _Vendas.Parameters.Validador_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' JurosAnual_ven and PeriodoMesJuros_ven are separate keys.
		''' </summary>
		Public ReadOnly Property JurosAnual_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("JurosAnual_ven") Then
					e = _clause.JoinConditions("JurosAnual_ven")
				Else
					e = New JoinCondition("JurosAnual_ven", _Vendas.Parameters.JurosAnual_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same pattern, keyed on PeriodoMesJuros_ven.
		''' </summary>
		Public ReadOnly Property PeriodoMesJuros_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("PeriodoMesJuros_ven") Then
					e = _clause.JoinConditions("PeriodoMesJuros_ven")
				Else
					e = New JoinCondition("PeriodoMesJuros_ven", _Vendas.Parameters.PeriodoMesJuros_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' On a clause that already contains ValPrestServico_ven, the Else branch is skipped and
		''' nothing new is added.
		''' </summary>
		Public ReadOnly Property ValPrestServico_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValPrestServico_ven") Then
					e = _clause.JoinConditions("ValPrestServico_ven")
				Else
					e = New JoinCondition("ValPrestServico_ven", _Vendas.Parameters.ValPrestServico_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Same lookup-or-create steps for AnteciparCorrecaoProxPer_ven. This key is different from
		''' AntecipaCorrecao_ven above.
		''' </summary>
		Public ReadOnly Property AnteciparCorrecaoProxPer_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("AnteciparCorrecaoProxPer_ven") Then
					e = _clause.JoinConditions("AnteciparCorrecaoProxPer_ven")
				Else
					e = New JoinCondition("AnteciparCorrecaoProxPer_ven", _Vendas.Parameters.AnteciparCorrecaoProxPer_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' RET_ven and NumRet_ven are separate keys despite the shared letters. Lookups compare the
		''' whole string, so reading one never returns the other's condition.
		''' </summary>
		Public ReadOnly Property RET_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("RET_ven") Then
					e = _clause.JoinConditions("RET_ven")
				Else
					e = New JoinCondition("RET_ven", _Vendas.Parameters.RET_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

		''' <summary>
		''' Last getter in the class; it follows the same steps, and its first read is added after
		''' any conditions already on _clause.
		''' </summary>
		Public ReadOnly Property NumRet_ven() As JoinCondition
			Get
				Dim e As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumRet_ven") Then
					e = _clause.JoinConditions("NumRet_ven")
				Else
					e = New JoinCondition("NumRet_ven", _Vendas.Parameters.NumRet_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
					_clause.AddJoinCondition(e)
				End If
				Return e
			End Get
		End Property

       End Class


   End Class
#End Region


End Class
