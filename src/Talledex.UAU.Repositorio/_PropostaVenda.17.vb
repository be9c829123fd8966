' Exposes one read-only property for each PropostaVenda column, and each property yields that
' column's JoinCondition on the PropostaVenda join clause. Every getter follows the same
' get-or-create path. It looks the column name up in the JoinConditions collection of the shared
' _clause field, builds and registers a new condition when the name is missing, and otherwise
' returns the condition already stored. All properties on one TearOffJoinParameter write into that
' one clause, so reading a property is enough to add its condition. Repeated reads of one property
' therefore share a single instance instead of creating duplicates.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaVenda
	Inherits SqlClientEntity

	#Region "PropostaVenda Join Clause"

	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			#Region "ValProvisaoLongo_pven"
			''' <summary>
			''' Returns the JoinCondition for ValProvisaoLongo_pven and creates it on the first
			''' read. For example, on an empty clause the first read adds one entry. A second read
			''' finds the key and returns that same object, so the entry count stays at one.
			''' </summary>
			Public ReadOnly Property ValProvisaoLongo_pven() As JoinCondition
				Get
					' Each branch of the If below assigns this variable before it is returned.
					Dim where As JoinCondition = Nothing
					' Keep this key, the name passed to the constructor and the indexer key below
					' identical, so that the existence check, the new condition and the later
					' lookup all refer to the same entry.
					If Not Me._clause.JoinConditions.ContainsKey("ValProvisaoLongo_pven") Then
						' Built from _PropostaVenda.Parameters.ValProvisaoLongo_pven, with
						' WhereParameter.Operand.Equal and the table name "PropostaVenda". The
						' remaining arguments are the same fixed values in every property of this
						' class.
						where = New JoinCondition("ValProvisaoLongo_pven", _PropostaVenda.Parameters.ValProvisaoLongo_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						' The next read relies on this registration to find an existing entry
						' instead of constructing another condition.
						Me._clause.AddJoinCondition(where)
					Else
						' Hands back the stored instance unchanged, so anything a caller set on it
						' earlier is kept and not reset to the values used in the create branch.
						where = Me._clause.JoinConditions("ValProvisaoLongo_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "CarenciaAtrasoCorrecao_pven"
			''' <summary>
			''' Uses the same get-or-create path, keyed by "CarenciaAtrasoCorrecao_pven". Reading
			''' the property only to inspect it still leaves its condition registered on the clause.
			''' </summary>
			Public ReadOnly Property CarenciaAtrasoCorrecao_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_pven") Then
						where = New JoinCondition("CarenciaAtrasoCorrecao_pven", _PropostaVenda.Parameters.CarenciaAtrasoCorrecao_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CarenciaAtrasoCorrecao_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "AntecipaCorrecao_pven"
			''' <summary>
			''' Yields the single AntecipaCorrecao_pven condition of this clause. Two reads return
			''' the same reference, so comparing them with Is gives True.
			''' </summary>
			Public ReadOnly Property AntecipaCorrecao_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("AntecipaCorrecao_pven") Then
						where = New JoinCondition("AntecipaCorrecao_pven", _PropostaVenda.Parameters.AntecipaCorrecao_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("AntecipaCorrecao_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "CobrarJurosRecPosChave_pven"
			''' <summary>
			''' Consults _PropostaVenda.Parameters.CobrarJurosRecPosChave_pven only on the first
			''' read. Later reads take the Else branch and never touch Parameters again.
			''' </summary>
			Public ReadOnly Property CobrarJurosRecPosChave_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("CobrarJurosRecPosChave_pven") Then
						where = New JoinCondition("CobrarJurosRecPosChave_pven", _PropostaVenda.Parameters.CobrarJurosRecPosChave_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CobrarJurosRecPosChave_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "TipoVenda_pven"
			''' <summary>
			''' TipoVenda_pven starts with Operand.Equal, and only the create branch sets that
			''' operand. The Else branch returns the existing object without rebuilding it.
			''' </summary>
			Public ReadOnly Property TipoVenda_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("TipoVenda_pven") Then
						where = New JoinCondition("TipoVenda_pven", _PropostaVenda.Parameters.TipoVenda_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("TipoVenda_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "CodDvg_pven"
			''' <summary>
			''' The literal "CodDvg_pven" appears three times here. Renaming the column means
			''' changing the existence check, the constructor name and the indexer key together.
			''' </summary>
			Public ReadOnly Property CodDvg_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("CodDvg_pven") Then
						where = New JoinCondition("CodDvg_pven", _PropostaVenda.Parameters.CodDvg_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodDvg_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "NumFin_pven"
			''' <summary>
			''' The NumFin_pven condition names the table "PropostaVenda" explicitly, like every
			''' condition created in this class.
			''' </summary>
			Public ReadOnly Property NumFin_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NumFin_pven") Then
						where = New JoinCondition("NumFin_pven", _PropostaVenda.Parameters.NumFin_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumFin_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "CodHrq_pven"
			''' <summary>
			''' Reads of CodHrq_pven and of any other property here land in the same
			''' _clause.JoinConditions collection. Reading two different properties on an empty
			''' clause therefore leaves two entries.
			''' </summary>
			Public ReadOnly Property CodHrq_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("CodHrq_pven") Then
						where = New JoinCondition("CodHrq_pven", _PropostaVenda.Parameters.CodHrq_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodHrq_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "NumComissao_pven"
			''' <summary>
			''' Returns the NumComissao_pven condition, which is created and added to the clause the
			''' first time this getter runs.
			''' </summary>
			Public ReadOnly Property NumComissao_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NumComissao_pven") Then
						where = New JoinCondition("NumComissao_pven", _PropostaVenda.Parameters.NumComissao_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumComissao_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "Obs_pven"
			''' <summary>
			''' Builds the Obs_pven condition from its own Parameters entry. Reading the property a
			''' second time returns the object from the first read.
			''' </summary>
			Public ReadOnly Property Obs_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' Each getter checks for the key before constructing, so a repeated read
					' registers nothing new.
					If Not Me._clause.JoinConditions.ContainsKey("Obs_pven") Then
						where = New JoinCondition("Obs_pven", _PropostaVenda.Parameters.Obs_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Obs_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "MultaFracionada_pven"
			''' <summary>
			''' Gets or creates MultaFracionada_pven. The returned object is the one held by the
			''' clause, so changes made through it affect the clause directly.
			''' </summary>
			Public ReadOnly Property MultaFracionada_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("MultaFracionada_pven") Then
						where = New JoinCondition("MultaFracionada_pven", _PropostaVenda.Parameters.MultaFracionada_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("MultaFracionada_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "AntecipaJurosLinear_pven"
			''' <summary>
			''' Gets or creates AntecipaJurosLinear_pven. Reading it, then another property, then it
			''' again leaves two entries, and the third read returns the first object.
			''' </summary>
			Public ReadOnly Property AntecipaJurosLinear_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("AntecipaJurosLinear_pven") Then
						where = New JoinCondition("AntecipaJurosLinear_pven", _PropostaVenda.Parameters.AntecipaJurosLinear_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("AntecipaJurosLinear_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "PeriodoMesReajuste_pven"
			''' <summary>
			''' Returns the PeriodoMesReajuste_pven condition and adds it to the clause as a side
			''' effect when it is not yet there.
			''' </summary>
			Public ReadOnly Property PeriodoMesReajuste_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("PeriodoMesReajuste_pven") Then
						where = New JoinCondition("PeriodoMesReajuste_pven", _PropostaVenda.Parameters.PeriodoMesReajuste_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("PeriodoMesReajuste_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "DataProposta_pven"
			''' <summary>
			''' The DataProposta_pven condition is created with the same Equal operand as its
			''' siblings. The Else branch does not change that operand or any other setting.
			''' </summary>
			Public ReadOnly Property DataProposta_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DataProposta_pven") Then
						where = New JoinCondition("DataProposta_pven", _PropostaVenda.Parameters.DataProposta_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataProposta_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ZerarCorrecaoNegativa_pven"
			''' <summary>
			''' Gets or creates ZerarCorrecaoNegativa_pven under the literal key
			''' "ZerarCorrecaoNegativa_pven". This key must match the Parameters member name used in
			''' the constructor line.
			''' </summary>
			Public ReadOnly Property ZerarCorrecaoNegativa_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("ZerarCorrecaoNegativa_pven") Then
						where = New JoinCondition("ZerarCorrecaoNegativa_pven", _PropostaVenda.Parameters.ZerarCorrecaoNegativa_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("ZerarCorrecaoNegativa_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "JuroAtrasoMensal_pven"
			''' <summary>
			''' Returns the JuroAtrasoMensal_pven condition. The order of reads across properties
			''' does not change which object each property yields.
			''' </summary>
			Public ReadOnly Property JuroAtrasoMensal_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("JuroAtrasoMensal_pven") Then
						where = New JoinCondition("JuroAtrasoMensal_pven", _PropostaVenda.Parameters.JuroAtrasoMensal_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("JuroAtrasoMensal_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "CorrecaoCrescente_pven"
			''' <summary>
			''' Uses the same lookup-then-create sequence for CorrecaoCrescente_pven. Skipping the
			''' ContainsKey check would build a new condition on every read.
			''' </summary>
			Public ReadOnly Property CorrecaoCrescente_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("CorrecaoCrescente_pven") Then
						where = New JoinCondition("CorrecaoCrescente_pven", _PropostaVenda.Parameters.CorrecaoCrescente_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CorrecaoCrescente_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "CorrecaoAtrasoPerson_pven"
			''' <summary>
			''' The CorrecaoAtrasoPerson_pven condition comes from the matching Parameters entry and
			''' is tied to the table "PropostaVenda".
			''' </summary>
			Public ReadOnly Property CorrecaoAtrasoPerson_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("CorrecaoAtrasoPerson_pven") Then
						where = New JoinCondition("CorrecaoAtrasoPerson_pven", _PropostaVenda.Parameters.CorrecaoAtrasoPerson_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						' This indexer read runs only right after ContainsKey has found the key,
						' so the entry it asks for is present.
						where = Me._clause.JoinConditions("CorrecaoAtrasoPerson_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "JurosAnual_pven"
			''' <summary>
			''' Gets or creates JurosAnual_pven. Once created, the object lives in _clause and is
			''' shared by every later read of this property.
			''' </summary>
			Public ReadOnly Property JurosAnual_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("JurosAnual_pven") Then
						where = New JoinCondition("JurosAnual_pven", _PropostaVenda.Parameters.JurosAnual_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("JurosAnual_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "PeriodoMesJuros_pven"
			''' <summary>
			''' Returns the PeriodoMesJuros_pven condition, adding one entry to the clause on the
			''' first read and none on later reads.
			''' </summary>
			Public ReadOnly Property PeriodoMesJuros_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("PeriodoMesJuros_pven") Then
						where = New JoinCondition("PeriodoMesJuros_pven", _PropostaVenda.Parameters.PeriodoMesJuros_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("PeriodoMesJuros_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "AnteciparCorrecaoProxPer_pven"
			''' <summary>
			''' Gets or creates AnteciparCorrecaoProxPer_pven. The key literal and the constructor
			''' name must be kept identical when renaming.
			''' </summary>
			Public ReadOnly Property AnteciparCorrecaoProxPer_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("AnteciparCorrecaoProxPer_pven") Then
						where = New JoinCondition("AnteciparCorrecaoProxPer_pven", _PropostaVenda.Parameters.AnteciparCorrecaoProxPer_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("AnteciparCorrecaoProxPer_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "Anexos_pven"
			''' <summary>
			''' The Anexos_pven condition is created only if "Anexos_pven" is not already a key in
			''' JoinConditions. Otherwise the stored instance is returned.
			''' </summary>
			Public ReadOnly Property Anexos_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("Anexos_pven") Then
						where = New JoinCondition("Anexos_pven", _PropostaVenda.Parameters.Anexos_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Anexos_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "PorcOportunidade_pven"
			''' <summary>
			''' Gets or creates PorcOportunidade_pven. Reading it only to inspect it still registers
			''' the condition on the clause.
			''' </summary>
			Public ReadOnly Property PorcOportunidade_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("PorcOportunidade_pven") Then
						where = New JoinCondition("PorcOportunidade_pven", _PropostaVenda.Parameters.PorcOportunidade_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("PorcOportunidade_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "AteHabiteSe_pven"
			''' <summary>
			''' Returns the single AteHabiteSe_pven condition of this clause, built with
			''' Operand.Equal on first use.
			''' </summary>
			Public ReadOnly Property AteHabiteSe_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("AteHabiteSe_pven") Then
						where = New JoinCondition("AteHabiteSe_pven", _PropostaVenda.Parameters.AteHabiteSe_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("AteHabiteSe_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "RET_pven"
			''' <summary>
			''' Gets or creates RET_pven, keyed by "RET_pven". The key's capitalisation follows the
			''' Parameters member name exactly.
			''' </summary>
			Public ReadOnly Property RET_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("RET_pven") Then
						where = New JoinCondition("RET_pven", _PropostaVenda.Parameters.RET_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("RET_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "NumRet_pven"
			''' <summary>
			''' Returns the NumRet_pven condition from _clause, creating it from
			''' _PropostaVenda.Parameters.NumRet_pven the first time.
			''' </summary>
			Public ReadOnly Property NumRet_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NumRet_pven") Then
						where = New JoinCondition("NumRet_pven", _PropostaVenda.Parameters.NumRet_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumRet_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "NumCsf_pven"
			''' <summary>
			''' Gets or creates NumCsf_pven. Later reads reuse the registered object instead of
			''' consulting Parameters again.
			''' </summary>
			Public ReadOnly Property NumCsf_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NumCsf_pven") Then
						where = New JoinCondition("NumCsf_pven", _PropostaVenda.Parameters.NumCsf_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumCsf_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "DataIniContrato_pven"
			''' <summary>
			''' Returns the DataIniContrato_pven condition. Reading this property and
			''' DataFimContrato_pven on an empty clause leaves two entries, and reading this one
			''' again keeps the count at two.
			''' </summary>
			Public ReadOnly Property DataIniContrato_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DataIniContrato_pven") Then
						where = New JoinCondition("DataIniContrato_pven", _PropostaVenda.Parameters.DataIniContrato_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataIniContrato_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "DataFimContrato_pven"
			''' <summary>
			''' Gets or creates DataFimContrato_pven. This condition is separate from the
			''' DataIniContrato_pven condition, so each can be set on its own.
			''' </summary>
			Public ReadOnly Property DataFimContrato_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DataFimContrato_pven") Then
						where = New JoinCondition("DataFimContrato_pven", _PropostaVenda.Parameters.DataFimContrato_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataFimContrato_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "TipoFianca_pven"
			''' <summary>
			''' Returns the TipoFianca_pven condition, created with the same fixed arguments and
			''' table name as every sibling.
			''' </summary>
			Public ReadOnly Property TipoFianca_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("TipoFianca_pven") Then
						where = New JoinCondition("TipoFianca_pven", _PropostaVenda.Parameters.TipoFianca_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("TipoFianca_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "Txt1Fianca_pven"
			''' <summary>
			''' Gets or creates Txt1Fianca_pven. Each of the numbered Txt properties keeps its own
			''' key, so each yields a separate condition.
			''' </summary>
			Public ReadOnly Property Txt1Fianca_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("Txt1Fianca_pven") Then
						where = New JoinCondition("Txt1Fianca_pven", _PropostaVenda.Parameters.Txt1Fianca_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Txt1Fianca_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "Txt2Fianca_pven"
			''' <summary>
			''' Returns the Txt2Fianca_pven condition, keyed by "Txt2Fianca_pven" and added to the
			''' clause only on the first read.
			''' </summary>
			Public ReadOnly Property Txt2Fianca_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("Txt2Fianca_pven") Then
						where = New JoinCondition("Txt2Fianca_pven", _PropostaVenda.Parameters.Txt2Fianca_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Txt2Fianca_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "Txt3Fianca_pven"
			''' <summary>
			''' Gets or creates Txt3Fianca_pven. A second read returns the stored object with
			''' whatever the caller has set on it.
			''' </summary>
			Public ReadOnly Property Txt3Fianca_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("Txt3Fianca_pven") Then
						where = New JoinCondition("Txt3Fianca_pven", _PropostaVenda.Parameters.Txt3Fianca_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Txt3Fianca_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "DataFianca_pven"
			''' <summary>
			''' Returns the DataFianca_pven condition built from its Parameters entry. The clause
			''' keeps it after the first read.
			''' </summary>
			Public ReadOnly Property DataFianca_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DataFianca_pven") Then
						where = New JoinCondition("DataFianca_pven", _PropostaVenda.Parameters.DataFianca_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataFianca_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ValFianca_pven"
			''' <summary>
			''' Gets or creates ValFianca_pven. Reading the property has the side effect of
			''' registering the condition on the shared clause.
			''' </summary>
			Public ReadOnly Property ValFianca_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("ValFianca_pven") Then
						where = New JoinCondition("ValFianca_pven", _PropostaVenda.Parameters.ValFianca_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("ValFianca_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "NomeSegIncendio_pven"
			''' <summary>
			''' Returns the NomeSegIncendio_pven condition. Its key, its constructor name and its
			''' Parameters member all use the same spelling.
			''' </summary>
			Public ReadOnly Property NomeSegIncendio_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NomeSegIncendio_pven") Then
						where = New JoinCondition("NomeSegIncendio_pven", _PropostaVenda.Parameters.NomeSegIncendio_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NomeSegIncendio_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ApoliceSegIncendio_pven"
			''' <summary>
			''' Gets or creates ApoliceSegIncendio_pven through the usual ContainsKey check, then
			''' either creates and adds it or looks it up.
			''' </summary>
			Public ReadOnly Property ApoliceSegIncendio_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("ApoliceSegIncendio_pven") Then
						where = New JoinCondition("ApoliceSegIncendio_pven", _PropostaVenda.Parameters.ApoliceSegIncendio_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("ApoliceSegIncendio_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ValSegIncendio_pven"
			''' <summary>
			''' Returns the ValSegIncendio_pven condition. Reading it twice yields one entry and one
			''' shared reference.
			''' </summary>
			Public ReadOnly Property ValSegIncendio_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("ValSegIncendio_pven") Then
						where = New JoinCondition("ValSegIncendio_pven", _PropostaVenda.Parameters.ValSegIncendio_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("ValSegIncendio_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "DataVencSegIncendio_pven"
			''' <summary>
			''' Gets or creates DataVencSegIncendio_pven, created with Operand.Equal and the table
			''' name "PropostaVenda".
			''' </summary>
			Public ReadOnly Property DataVencSegIncendio_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DataVencSegIncendio_pven") Then
						where = New JoinCondition("DataVencSegIncendio_pven", _PropostaVenda.Parameters.DataVencSegIncendio_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataVencSegIncendio_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ContratoCEF_pven"
			''' <summary>
			''' Returns the ContratoCEF_pven condition, keyed by the literal "ContratoCEF_pven" as
			''' it stands.
			''' </summary>
			Public ReadOnly Property ContratoCEF_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("ContratoCEF_pven") Then
						where = New JoinCondition("ContratoCEF_pven", _PropostaVenda.Parameters.ContratoCEF_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("ContratoCEF_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "HistLanc_pven"
			''' <summary>
			''' Gets or creates HistLanc_pven. This key is separate from the HistLancRec_pven and
			''' HistLancJurosCorrecao_pven keys, so the three never share an entry.
			''' </summary>
			Public ReadOnly Property HistLanc_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("HistLanc_pven") Then
						where = New JoinCondition("HistLanc_pven", _PropostaVenda.Parameters.HistLanc_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("HistLanc_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "HistLancRec_pven"
			''' <summary>
			''' Returns the HistLancRec_pven condition, registered on _clause the first time this
			''' getter runs.
			''' </summary>
			Public ReadOnly Property HistLancRec_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("HistLancRec_pven") Then
						where = New JoinCondition("HistLancRec_pven", _PropostaVenda.Parameters.HistLancRec_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("HistLancRec_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "HistLancJurosCorrecao_pven"
			''' <summary>
			''' Gets or creates HistLancJurosCorrecao_pven. Later reads return the stored object
			''' without building a new one.
			''' </summary>
			Public ReadOnly Property HistLancJurosCorrecao_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("HistLancJurosCorrecao_pven") Then
						where = New JoinCondition("HistLancJurosCorrecao_pven", _PropostaVenda.Parameters.HistLancJurosCorrecao_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("HistLancJurosCorrecao_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "SPEDPisCofins_pven"
			''' <summary>
			''' Returns the SPEDPisCofins_pven condition, keyed by "SPEDPisCofins_pven" exactly as
			''' the Parameters member is spelled.
			''' </summary>
			Public ReadOnly Property SPEDPisCofins_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("SPEDPisCofins_pven") Then
						where = New JoinCondition("SPEDPisCofins_pven", _PropostaVenda.Parameters.SPEDPisCofins_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("SPEDPisCofins_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "Atividade_pven"
			''' <summary>
			''' Gets or creates Atividade_pven. Like every sibling, reading it once adds exactly one
			''' entry to the shared clause.
			''' </summary>
			Public ReadOnly Property Atividade_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("Atividade_pven") Then
						where = New JoinCondition("Atividade_pven", _PropostaVenda.Parameters.Atividade_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Atividade_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "DiaRepasse_pven"
			''' <summary>
			''' Returns the DiaRepasse_pven condition, creating and registering it on first read and
			''' reusing the stored instance afterwards.
			''' </summary>
			Public ReadOnly Property DiaRepasse_pven() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DiaRepasse_pven") Then
						where = New JoinCondition("DiaRepasse_pven", _PropostaVenda.Parameters.DiaRepasse_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
						Me._clause.AddJoinCondition(where)
					Else
						' Reached only when the key already exists, so the entry this lookup asks
						' for is present.
						where = Me._clause.JoinConditions("DiaRepasse_pven")
					End If
					Return where
				End Get
			End Property
			#End Region

		End Class

	End Class

	#End Region

End Class
