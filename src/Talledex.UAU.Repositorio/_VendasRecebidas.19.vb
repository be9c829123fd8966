' Supplies a join condition for each VendasRecebidas column exposed here, creating it on first
' request and registering it with the enclosing clause. Every property follows the same
' get-or-create path. It looks up its own name in _clause.JoinConditions and returns the stored
' entry if one is there. Otherwise it builds a condition from the matching member of Parameters,
' using the Equal operand and the literal table name "VendasRecebidas", adds it through
' AddJoinCondition, and returns it. The only state shared between properties is the _clause
' collection, so reading a property changes that collection the first time. The set of conditions
' the clause ends up holding is decided by which properties callers read.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendasRecebidas
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "JoinParameter Clause"

	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter


			''' <summary>
			''' Get-or-create accessor for the CorrecaoAtr_VRec join condition. The string
			''' "CorrecaoAtr_VRec" appears three times: in the lookup, in the read and as the
			''' constructor name. Keep all three identical so later reads find the cached entry.
			''' Worked trace: the first read finds no key, builds a condition from
			''' Parameters.CorrecaoAtr_VRec and adds it to the clause. The second read finds the key
			''' and returns the stored entry without touching Parameters again.
			''' </summary>
			Public ReadOnly Property CorrecaoAtr_VRec() As Talledex.UAU.DAL.JoinCondition
				Get

					' Holds either the stored entry or the newly built one. Both branches assign
					' it before the single Return, so it is never returned unassigned.
					Dim where As Talledex.UAU.DAL.JoinCondition

					' The presence test comes before any construction so that repeated reads do
					' not build and add a second condition for the same column. Without it, every
					' read would call AddJoinCondition again.
					If _clause.JoinConditions.ContainsKey("CorrecaoAtr_VRec") Then
						' Returns the entry already held under this key, including one added by an
						' earlier read of this property.
						where = _clause.JoinConditions("CorrecaoAtr_VRec")
					Else
						' Only the name string and the Parameters member change from property to
						' property. The empty string, the Equal operand, False, Nothing and the
						' literal "VendasRecebidas" are passed identically in every accessor here,
						' so each column starts out compared for equality.
						where = New Talledex.UAU.DAL.JoinCondition("CorrecaoAtr_VRec", Parameters.CorrecaoAtr_VRec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						' Registration is what puts the condition into the clause. The first read
						' therefore changes clause state even if the caller discards the returned
						' value.
						_clause.AddJoinCondition(where)
					End If

					' Both branches end here with the same kind of result, so callers need not
					' know whether this read created the condition.
					Return where

				End Get
			End Property


			''' <summary>
			''' CorrecaoProRata_VRec follows the same lookup-then-create path. Its key, condition
			''' name and Parameters member all use the _VRec spelling, and that spelling must be
			''' kept exact.
			''' </summary>
			Public ReadOnly Property CorrecaoProRata_VRec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("CorrecaoProRata_VRec") Then
						where = _clause.JoinConditions("CorrecaoProRata_VRec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CorrecaoProRata_VRec", Parameters.CorrecaoProRata_VRec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' Anexos_Vrec switches to the _Vrec suffix casing. The key string copies the property
			''' name exactly, so renaming one without the other breaks the cached lookup.
			''' </summary>
			Public ReadOnly Property Anexos_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("Anexos_Vrec") Then
						where = _clause.JoinConditions("Anexos_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Anexos_Vrec", Parameters.Anexos_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' DataCessao_Vrec: the first read adds a condition built from
			''' Parameters.DataCessao_Vrec, and every later read returns the stored one.
			''' </summary>
			Public ReadOnly Property DataCessao_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("DataCessao_Vrec") Then
						where = _clause.JoinConditions("DataCessao_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataCessao_Vrec", Parameters.DataCessao_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' DataCancel_Vrec uses the same pattern. Whatever Parameters.DataCancel_Vrec returns
			''' is passed into the constructor as given.
			''' </summary>
			Public ReadOnly Property DataCancel_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("DataCancel_Vrec") Then
						where = _clause.JoinConditions("DataCancel_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataCancel_Vrec", Parameters.DataCancel_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' CodDvg_Vrec differs from the accessors above only in the name string and the
			''' Parameters member. To add a column, copy an accessor and change both.
			''' </summary>
			Public ReadOnly Property CodDvg_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("CodDvg_Vrec") Then
						where = _clause.JoinConditions("CodDvg_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CodDvg_Vrec", Parameters.CodDvg_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' NumFin_Vrec: a condition for this column exists in the clause only after this
			''' property has been read at least once.
			''' </summary>
			Public ReadOnly Property NumFin_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("NumFin_Vrec") Then
						where = _clause.JoinConditions("NumFin_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NumFin_Vrec", Parameters.NumFin_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' AniversarioContr_Vrec: get-or-create on the shared _clause.JoinConditions
			''' collection, keyed by its own name.
			''' </summary>
			Public ReadOnly Property AniversarioContr_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("AniversarioContr_Vrec") Then
						where = _clause.JoinConditions("AniversarioContr_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("AniversarioContr_Vrec", Parameters.AniversarioContr_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' CobrarTaxaBol_Vrec: two reads yield one registration, because the second read takes
			''' the ContainsKey branch.
			''' </summary>
			Public ReadOnly Property CobrarTaxaBol_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("CobrarTaxaBol_Vrec") Then
						where = _clause.JoinConditions("CobrarTaxaBol_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CobrarTaxaBol_Vrec", Parameters.CobrarTaxaBol_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' DataCad_Vrec: this accessor only ever creates its condition with the Equal operand.
			''' </summary>
			Public ReadOnly Property DataCad_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("DataCad_Vrec") Then
						where = _clause.JoinConditions("DataCad_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataCad_Vrec", Parameters.DataCad_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' AlmoxCentral_Vrec: the lookup and the constructor both use "AlmoxCentral_Vrec",
			''' matching the Parameters member of the same name.
			''' </summary>
			Public ReadOnly Property AlmoxCentral_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("AlmoxCentral_Vrec") Then
						where = _clause.JoinConditions("AlmoxCentral_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("AlmoxCentral_Vrec", Parameters.AlmoxCentral_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' ObraFiscal_Vrec: standard get-or-create accessor that returns the stored condition
			''' when the key is already present.
			''' </summary>
			Public ReadOnly Property ObraFiscal_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("ObraFiscal_Vrec") Then
						where = _clause.JoinConditions("ObraFiscal_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("ObraFiscal_Vrec", Parameters.ObraFiscal_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' TipoVenda_VRec returns to the _VRec casing. The key string copies that spelling
			''' rather than a normalised one.
			''' </summary>
			Public ReadOnly Property TipoVenda_VRec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("TipoVenda_VRec") Then
						where = _clause.JoinConditions("TipoVenda_VRec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("TipoVenda_VRec", Parameters.TipoVenda_VRec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' DiaRepasse_VRec: the first access registers the condition through AddJoinCondition,
			''' and later accesses only read the collection.
			''' </summary>
			Public ReadOnly Property DiaRepasse_VRec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("DiaRepasse_VRec") Then
						where = _clause.JoinConditions("DiaRepasse_VRec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DiaRepasse_VRec", Parameters.DiaRepasse_VRec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' ValProvisaoCurto_Vrec uses _Vrec casing, unlike its pair ValProvisaoLongo_VRec
			''' below. Each key follows its own property name.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurto_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("ValProvisaoCurto_Vrec") Then
						where = _clause.JoinConditions("ValProvisaoCurto_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("ValProvisaoCurto_Vrec", Parameters.ValProvisaoCurto_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' ValProvisaoLongo_VRec: same pattern, keyed with _VRec casing, unlike the
			''' neighbouring _Vrec accessors.
			''' </summary>
			Public ReadOnly Property ValProvisaoLongo_VRec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("ValProvisaoLongo_VRec") Then
						where = _clause.JoinConditions("ValProvisaoLongo_VRec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("ValProvisaoLongo_VRec", Parameters.ValProvisaoLongo_VRec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' CapProvisaoCurto_Vrec: builds from Parameters.CapProvisaoCurto_Vrec and registers it
			''' on the first read only.
			''' </summary>
			Public ReadOnly Property CapProvisaoCurto_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("CapProvisaoCurto_Vrec") Then
						where = _clause.JoinConditions("CapProvisaoCurto_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CapProvisaoCurto_Vrec", Parameters.CapProvisaoCurto_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' CapProvisaoLongo_Vrec: unlike the ValProvisao pair, both Cap accessors share the
			''' _Vrec casing.
			''' </summary>
			Public ReadOnly Property CapProvisaoLongo_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("CapProvisaoLongo_Vrec") Then
						where = _clause.JoinConditions("CapProvisaoLongo_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CapProvisaoLongo_Vrec", Parameters.CapProvisaoLongo_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' CarenciaAtrasoCorrecao_Vrec: any read registers the condition, including one made
			''' only to inspect the value.
			''' </summary>
			Public ReadOnly Property CarenciaAtrasoCorrecao_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_Vrec") Then
						where = _clause.JoinConditions("CarenciaAtrasoCorrecao_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CarenciaAtrasoCorrecao_Vrec", Parameters.CarenciaAtrasoCorrecao_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' AntecipaCorrecao_Vrec: the same lookup-then-create accessor, with the fixed Equal
			''' operand and table literal.
			''' </summary>
			Public ReadOnly Property AntecipaCorrecao_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("AntecipaCorrecao_Vrec") Then
						where = _clause.JoinConditions("AntecipaCorrecao_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("AntecipaCorrecao_Vrec", Parameters.AntecipaCorrecao_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' CobrarJurosRecPosChave_Vrec: the long key string is repeated three times. A typo in
			''' the lookup copy alone would make every read take the create branch.
			''' </summary>
			Public ReadOnly Property CobrarJurosRecPosChave_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("CobrarJurosRecPosChave_Vrec") Then
						where = _clause.JoinConditions("CobrarJurosRecPosChave_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CobrarJurosRecPosChave_Vrec", Parameters.CobrarJurosRecPosChave_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' DataIniContrato_Vrec is paired with DataFimContrato_Vrec below, and each keeps its
			''' own independent entry in the clause.
			''' </summary>
			Public ReadOnly Property DataIniContrato_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("DataIniContrato_Vrec") Then
						where = _clause.JoinConditions("DataIniContrato_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataIniContrato_Vrec", Parameters.DataIniContrato_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' DataFimContrato_Vrec: reading it neither creates nor changes the
			''' DataIniContrato_Vrec entry.
			''' </summary>
			Public ReadOnly Property DataFimContrato_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("DataFimContrato_Vrec") Then
						where = _clause.JoinConditions("DataFimContrato_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataFimContrato_Vrec", Parameters.DataFimContrato_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' TipoFianca_vrec starts a run of accessors using the all-lowercase _vrec suffix,
			''' which is carried unchanged into the key string.
			''' </summary>
			Public ReadOnly Property TipoFianca_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("TipoFianca_vrec") Then
						where = _clause.JoinConditions("TipoFianca_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("TipoFianca_vrec", Parameters.TipoFianca_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' Txt1Fianca_vrec is the first of three numbered accessors. Each number has its own
			''' key and Parameters member.
			''' </summary>
			Public ReadOnly Property Txt1Fianca_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("Txt1Fianca_vrec") Then
						where = _clause.JoinConditions("Txt1Fianca_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Txt1Fianca_vrec", Parameters.Txt1Fianca_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' Txt2Fianca_vrec: same pattern as Txt1Fianca_vrec, with its own entry.
			''' </summary>
			Public ReadOnly Property Txt2Fianca_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("Txt2Fianca_vrec") Then
						where = _clause.JoinConditions("Txt2Fianca_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Txt2Fianca_vrec", Parameters.Txt2Fianca_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' Txt3Fianca_vrec completes the numbered trio. Reading all three adds three separate
			''' conditions.
			''' </summary>
			Public ReadOnly Property Txt3Fianca_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("Txt3Fianca_vrec") Then
						where = _clause.JoinConditions("Txt3Fianca_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Txt3Fianca_vrec", Parameters.Txt3Fianca_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' DataFianca_vrec: get-or-create accessor keyed by "DataFianca_vrec".
			''' </summary>
			Public ReadOnly Property DataFianca_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("DataFianca_vrec") Then
						where = _clause.JoinConditions("DataFianca_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataFianca_vrec", Parameters.DataFianca_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' ValFianca_vrec: builds from Parameters.ValFianca_vrec with the Equal operand on the
			''' first read.
			''' </summary>
			Public ReadOnly Property ValFianca_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("ValFianca_vrec") Then
						where = _clause.JoinConditions("ValFianca_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("ValFianca_vrec", Parameters.ValFianca_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' NomeSegIncendio_vrec is the first of the SegIncendio accessors, and each of them is
			''' registered independently.
			''' </summary>
			Public ReadOnly Property NomeSegIncendio_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("NomeSegIncendio_vrec") Then
						where = _clause.JoinConditions("NomeSegIncendio_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NomeSegIncendio_vrec", Parameters.NomeSegIncendio_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' ApoliceSegIncendio_vrec: same lookup-then-create path, with a key matching the
			''' property name.
			''' </summary>
			Public ReadOnly Property ApoliceSegIncendio_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("ApoliceSegIncendio_vrec") Then
						where = _clause.JoinConditions("ApoliceSegIncendio_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("ApoliceSegIncendio_vrec", Parameters.ApoliceSegIncendio_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' ValSegIncendio_vrec: returns the stored entry once one exists under this key.
			''' </summary>
			Public ReadOnly Property ValSegIncendio_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("ValSegIncendio_vrec") Then
						where = _clause.JoinConditions("ValSegIncendio_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("ValSegIncendio_vrec", Parameters.ValSegIncendio_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' DataVencSegIncendio_vrec is the last SegIncendio accessor, and the same three-way
			''' string match applies.
			''' </summary>
			Public ReadOnly Property DataVencSegIncendio_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("DataVencSegIncendio_vrec") Then
						where = _clause.JoinConditions("DataVencSegIncendio_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataVencSegIncendio_vrec", Parameters.DataVencSegIncendio_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' MultaFracionada_Vrec reverts to the _Vrec casing, and its key copies that spelling.
			''' </summary>
			Public ReadOnly Property MultaFracionada_Vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("MultaFracionada_Vrec") Then
						where = _clause.JoinConditions("MultaFracionada_Vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("MultaFracionada_Vrec", Parameters.MultaFracionada_Vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' AntecipaJurosLinear_vrec: standard accessor with the lowercase suffix.
			''' </summary>
			Public ReadOnly Property AntecipaJurosLinear_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("AntecipaJurosLinear_vrec") Then
						where = _clause.JoinConditions("AntecipaJurosLinear_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("AntecipaJurosLinear_vrec", Parameters.AntecipaJurosLinear_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' ValDescontoImposto_vrec: builds and registers on the first read, then returns the
			''' stored entry.
			''' </summary>
			Public ReadOnly Property ValDescontoImposto_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("ValDescontoImposto_vrec") Then
						where = _clause.JoinConditions("ValDescontoImposto_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("ValDescontoImposto_vrec", Parameters.ValDescontoImposto_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' PeriodoMesReajuste_vrec: the same get-or-create accessor.
			''' </summary>
			Public ReadOnly Property PeriodoMesReajuste_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("PeriodoMesReajuste_vrec") Then
						where = _clause.JoinConditions("PeriodoMesReajuste_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("PeriodoMesReajuste_vrec", Parameters.PeriodoMesReajuste_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' HistLanc_vrec is the first of three accessors sharing the HistLanc prefix. The key
			''' is the full name, so their entries stay apart.
			''' </summary>
			Public ReadOnly Property HistLanc_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("HistLanc_vrec") Then
						where = _clause.JoinConditions("HistLanc_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("HistLanc_vrec", Parameters.HistLanc_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' HistLancRec_vrec has a separate key from HistLanc_vrec despite the shared prefix,
			''' because the lookup is on the whole string.
			''' </summary>
			Public ReadOnly Property HistLancRec_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("HistLancRec_vrec") Then
						where = _clause.JoinConditions("HistLancRec_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("HistLancRec_vrec", Parameters.HistLancRec_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' HistLancJurosCorrecao_vrec is the third of the HistLanc group, again with its own
			''' full-name key.
			''' </summary>
			Public ReadOnly Property HistLancJurosCorrecao_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("HistLancJurosCorrecao_vrec") Then
						where = _clause.JoinConditions("HistLancJurosCorrecao_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("HistLancJurosCorrecao_vrec", Parameters.HistLancJurosCorrecao_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' ZerarCorrecaoNegativa_vrec: standard get-or-create accessor.
			''' </summary>
			Public ReadOnly Property ZerarCorrecaoNegativa_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("ZerarCorrecaoNegativa_vrec") Then
						where = _clause.JoinConditions("ZerarCorrecaoNegativa_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("ZerarCorrecaoNegativa_vrec", Parameters.ZerarCorrecaoNegativa_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' JuroAtrasoMensal_vrec: registers through AddJoinCondition on the first read.
			''' </summary>
			Public ReadOnly Property JuroAtrasoMensal_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("JuroAtrasoMensal_vrec") Then
						where = _clause.JoinConditions("JuroAtrasoMensal_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("JuroAtrasoMensal_vrec", Parameters.JuroAtrasoMensal_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' CorrecaoCrescente_VRec uses the _VRec casing again, and its key follows that
			''' spelling exactly.
			''' </summary>
			Public ReadOnly Property CorrecaoCrescente_VRec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("CorrecaoCrescente_VRec") Then
						where = _clause.JoinConditions("CorrecaoCrescente_VRec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CorrecaoCrescente_VRec", Parameters.CorrecaoCrescente_VRec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


			''' <summary>
			''' SPEDPisCofins_vrec is the last accessor here. To add a column, copy this block and
			''' change the name in all three places plus the Parameters member.
			''' </summary>
			Public ReadOnly Property SPEDPisCofins_vrec() As Talledex.UAU.DAL.JoinCondition
				Get

					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey("SPEDPisCofins_vrec") Then
						where = _clause.JoinConditions("SPEDPisCofins_vrec")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("SPEDPisCofins_vrec", Parameters.SPEDPisCofins_vrec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get
			End Property


		End Class

	End Class

#End Region

End Class
