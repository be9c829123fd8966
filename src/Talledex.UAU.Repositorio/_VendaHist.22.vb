' Supplies column-level join conditions for the VendaHist table and a lookup of a query's joins by
' alias. Each read-only property of TearOffJoinParameter looks up its column name in the
' JoinConditions dictionary of Me._clause. On a miss it builds an equality JoinCondition over the
' matching _VendaHist.Parameters entry and registers it through AddJoinCondition, so that
' dictionary is the state every property both reads and fills. Conditions enter the clause in the
' order their properties are first read. JoinsProxy, a ListJoinsParameter, answers an alias with a
' newly built JoinClause around the base list's entry, or with Nothing when the alias is absent.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Partial Public MustInherit Class _VendaHist
Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "JoinClauses"
	Partial Public Class JoinClause
		#Region "TearOff's Class"
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Every property in this class follows one pattern: return the cached join condition
			''' for one VendaHist column, creating and registering it on first use. The column name
			''' appears as a string literal twice per property and must match both the property name
			''' and the member of _VendaHist.Parameters it passes. Changing one copy without the
			''' others means the lookup no longer finds the condition that this getter adds.
			''' </summary>
			Public ReadOnly Property Txt3Fianca_vhist() As JoinCondition
				Get
					' e is assigned on both branches before Return, so the caller never receives
					' it unset; which branch runs depends only on whether this clause already
					' holds the key.
					Dim e As JoinCondition
					' The lookup key must be the same literal passed as the first argument to the
					' JoinCondition constructor below. That way a second read finds the condition
					' the first read registered instead of building another one.
					If Me._clause.JoinConditions.ContainsKey("Txt3Fianca_vhist") Then
						' Under Option Strict On this assignment compiles without a cast, so the
						' JoinConditions indexer must already be typed as JoinCondition or as a
						' type derived from it.
						e = Me._clause.JoinConditions("Txt3Fianca_vhist")
					Else
						' New conditions start with the Equal operand, an empty third argument,
						' False, Nothing and "VendaHist" as the last argument. Every property here
						' uses these same arguments, so a change to one should be carried to all
						' of them to keep the columns consistent.
						e = New JoinCondition("Txt3Fianca_vhist", _VendaHist.Parameters.Txt3Fianca_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						' Registering before returning is what makes later reads return this same
						' instance. Without this add, every read would construct a fresh condition
						' and the ContainsKey check above would never succeed.
						Me._clause.AddJoinCondition(e)
					End If
					' After the first read this returns the stored instance, so all callers going
					' through the same clause share one condition per column.
					Return e
				End Get
			End Property

			''' <summary>
			''' Worked trace on a clause with no conditions: the first read misses ContainsKey,
			''' builds condition A, registers it and returns A. The second read finds the key and
			''' returns A again, so the clause holds one entry for DataFianca_vhist however many
			''' times it is read.
			''' </summary>
			Public ReadOnly Property DataFianca_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					' The indexer on the next line is reached only after ContainsKey has confirmed
					' the key, so a missing key never goes to the indexer; a hit costs two
					' lookups.
					If Me._clause.JoinConditions.ContainsKey("DataFianca_vhist") Then
						e = Me._clause.JoinConditions("DataFianca_vhist")
					Else
						' Only the key literal and the Parameters member differ from the
						' Txt3Fianca_vhist template. If the member named another column, the
						' condition would be stored under DataFianca_vhist while describing that
						' other column.
						e = New JoinCondition("DataFianca_vhist", _VendaHist.Parameters.DataFianca_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is not a pure read: the first access adds an entry to the clause's
			''' JoinConditions, so merely inspecting ValFianca_vhist changes what the clause holds.
			''' </summary>
			Public ReadOnly Property ValFianca_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValFianca_vhist") Then
						e = Me._clause.JoinConditions("ValFianca_vhist")
					Else
						e = New JoinCondition("ValFianca_vhist", _VendaHist.Parameters.ValFianca_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Reading NomeSegIncendio_vhist before DataFianca_vhist adds it to the clause first,
			''' because registration follows first-read order and not the order the properties are
			''' declared here.
			''' </summary>
			Public ReadOnly Property NomeSegIncendio_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NomeSegIncendio_vhist") Then
						e = Me._clause.JoinConditions("NomeSegIncendio_vhist")
					Else
						e = New JoinCondition("NomeSegIncendio_vhist", _VendaHist.Parameters.NomeSegIncendio_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The cache lives on Me._clause, not in this type, so two different clauses each get
			''' their own ApoliceSegIncendio_vhist condition, and a condition built for one is never
			''' returned by the other.
			''' </summary>
			Public ReadOnly Property ApoliceSegIncendio_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ApoliceSegIncendio_vhist") Then
						e = Me._clause.JoinConditions("ApoliceSegIncendio_vhist")
					Else
						e = New JoinCondition("ApoliceSegIncendio_vhist", _VendaHist.Parameters.ApoliceSegIncendio_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Any code that reads this condition back from JoinConditions must use the key
			''' ValSegIncendio_vhist as written here, because that is the only key this getter looks
			''' under and the only name it passes when building the condition.
			''' </summary>
			Public ReadOnly Property ValSegIncendio_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValSegIncendio_vhist") Then
						e = Me._clause.JoinConditions("ValSegIncendio_vhist")
					Else
						e = New JoinCondition("ValSegIncendio_vhist", _VendaHist.Parameters.ValSegIncendio_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The condition is always built with Operand.Equal, so this property can only ever
			''' yield the equality form for DataVencSegIncendio_vhist, whatever the caller needs.
			''' </summary>
			Public ReadOnly Property DataVencSegIncendio_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataVencSegIncendio_vhist") Then
						e = Me._clause.JoinConditions("DataVencSegIncendio_vhist")
					Else
						e = New JoinCondition("DataVencSegIncendio_vhist", _VendaHist.Parameters.DataVencSegIncendio_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The lookup comes before construction, so if some other path on the same clause
			''' already registered a condition under this key, that condition is returned here, even
			''' if it was built with different arguments.
			''' </summary>
			Public ReadOnly Property ValDescontoImposto_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValDescontoImposto_vhist") Then
						e = Me._clause.JoinConditions("ValDescontoImposto_vhist")
					Else
						e = New JoinCondition("ValDescontoImposto_vhist", _VendaHist.Parameters.ValDescontoImposto_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property DataAprovacao_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataAprovacao_vhist") Then
						e = Me._clause.JoinConditions("DataAprovacao_vhist")
					Else
						' The final VendaHist argument is the same for every column in this type,
						' whichever alias the enclosing clause was reached through.
						e = New JoinCondition("DataAprovacao_vhist", _VendaHist.Parameters.DataAprovacao_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property UsrAprovacao_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrAprovacao_vhist") Then
						e = Me._clause.JoinConditions("UsrAprovacao_vhist")
					Else
						e = New JoinCondition("UsrAprovacao_vhist", _VendaHist.Parameters.UsrAprovacao_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' HistLanc_vhist, HistLancRec_vhist, HistLancJurosCorrecao_vhist and
			''' HistLancBaixaProvisao_vhist share a prefix but are four separate keys, each cached
			''' on its own; reading one never registers or returns another.
			''' </summary>
			Public ReadOnly Property HistLanc_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("HistLanc_vhist") Then
						e = Me._clause.JoinConditions("HistLanc_vhist")
					Else
						e = New JoinCondition("HistLanc_vhist", _VendaHist.Parameters.HistLanc_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property HistLancRec_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("HistLancRec_vhist") Then
						e = Me._clause.JoinConditions("HistLancRec_vhist")
					Else
						e = New JoinCondition("HistLancRec_vhist", _VendaHist.Parameters.HistLancRec_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property HistLancJurosCorrecao_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("HistLancJurosCorrecao_vhist") Then
						e = Me._clause.JoinConditions("HistLancJurosCorrecao_vhist")
					Else
						e = New JoinCondition("HistLancJurosCorrecao_vhist", _VendaHist.Parameters.HistLancJurosCorrecao_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ZerarCorrecaoNegativa_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ZerarCorrecaoNegativa_vhist") Then
						e = Me._clause.JoinConditions("ZerarCorrecaoNegativa_vhist")
					Else
						e = New JoinCondition("ZerarCorrecaoNegativa_vhist", _VendaHist.Parameters.ZerarCorrecaoNegativa_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property JuroAtrasoMensal_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("JuroAtrasoMensal_vhist") Then
						e = Me._clause.JoinConditions("JuroAtrasoMensal_vhist")
					Else
						' The getter does no checks of its own: if Me._clause were Nothing, the
						' first member access would throw a NullReferenceException before any
						' lookup takes place.
						e = New JoinCondition("JuroAtrasoMensal_vhist", _VendaHist.Parameters.JuroAtrasoMensal_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property CorrecaoCrescente_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CorrecaoCrescente_vhist") Then
						e = Me._clause.JoinConditions("CorrecaoCrescente_vhist")
					Else
						e = New JoinCondition("CorrecaoCrescente_vhist", _VendaHist.Parameters.CorrecaoCrescente_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The key keeps the column's exact capitalisation, SPEDPisCofins_vhist, to match the
			''' property name and the Parameters member; keeping all three spelled identically is
			''' what lets the second read hit the cache.
			''' </summary>
			Public ReadOnly Property SPEDPisCofins_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("SPEDPisCofins_vhist") Then
						e = Me._clause.JoinConditions("SPEDPisCofins_vhist")
					Else
						e = New JoinCondition("SPEDPisCofins_vhist", _VendaHist.Parameters.SPEDPisCofins_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property CorrecaoAtrasoPerson_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CorrecaoAtrasoPerson_vhist") Then
						e = Me._clause.JoinConditions("CorrecaoAtrasoPerson_vhist")
					Else
						e = New JoinCondition("CorrecaoAtrasoPerson_vhist", _VendaHist.Parameters.CorrecaoAtrasoPerson_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ContratoCEF_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ContratoCEF_vhist") Then
						e = Me._clause.JoinConditions("ContratoCEF_vhist")
					Else
						e = New JoinCondition("ContratoCEF_vhist", _VendaHist.Parameters.ContratoCEF_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property Atividade_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Atividade_vhist") Then
						e = Me._clause.JoinConditions("Atividade_vhist")
					Else
						e = New JoinCondition("Atividade_vhist", _VendaHist.Parameters.Atividade_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The four ValProvisao properties and the two CapProvisao ones differ only in key and
			''' Parameters member. A new column in this family needs another property written the
			''' same way, with its literal used in ContainsKey, in the indexer and in the
			''' constructor.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurtoBaixa_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValProvisaoCurtoBaixa_vhist") Then
						e = Me._clause.JoinConditions("ValProvisaoCurtoBaixa_vhist")
					Else
						e = New JoinCondition("ValProvisaoCurtoBaixa_vhist", _VendaHist.Parameters.ValProvisaoCurtoBaixa_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongoBaixa_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValProvisaoLongoBaixa_vhist") Then
						e = Me._clause.JoinConditions("ValProvisaoLongoBaixa_vhist")
					Else
						e = New JoinCondition("ValProvisaoLongoBaixa_vhist", _VendaHist.Parameters.ValProvisaoLongoBaixa_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ValProvisaoCurtoCessao_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValProvisaoCurtoCessao_vhist") Then
						e = Me._clause.JoinConditions("ValProvisaoCurtoCessao_vhist")
					Else
						e = New JoinCondition("ValProvisaoCurtoCessao_vhist", _VendaHist.Parameters.ValProvisaoCurtoCessao_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongoCessao_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValProvisaoLongoCessao_vhist") Then
						e = Me._clause.JoinConditions("ValProvisaoLongoCessao_vhist")
					Else
						e = New JoinCondition("ValProvisaoLongoCessao_vhist", _VendaHist.Parameters.ValProvisaoLongoCessao_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property CapProvisaoCurtoBaixa_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CapProvisaoCurtoBaixa_vhist") Then
						e = Me._clause.JoinConditions("CapProvisaoCurtoBaixa_vhist")
					Else
						e = New JoinCondition("CapProvisaoCurtoBaixa_vhist", _VendaHist.Parameters.CapProvisaoCurtoBaixa_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property CapProvisaoLongoBaixa_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CapProvisaoLongoBaixa_vhist") Then
						e = Me._clause.JoinConditions("CapProvisaoLongoBaixa_vhist")
					Else
						e = New JoinCondition("CapProvisaoLongoBaixa_vhist", _VendaHist.Parameters.CapProvisaoLongoBaixa_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property HistLancBaixaProvisao_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("HistLancBaixaProvisao_vhist") Then
						e = Me._clause.JoinConditions("HistLancBaixaProvisao_vhist")
					Else
						e = New JoinCondition("HistLancBaixaProvisao_vhist", _VendaHist.Parameters.HistLancBaixaProvisao_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property Validador_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Validador_vhist") Then
						e = Me._clause.JoinConditions("Validador_vhist")
					Else
						e = New JoinCondition("Validador_vhist", _VendaHist.Parameters.Validador_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property JurosAnual_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("JurosAnual_vhist") Then
						e = Me._clause.JoinConditions("JurosAnual_vhist")
					Else
						e = New JoinCondition("JurosAnual_vhist", _VendaHist.Parameters.JurosAnual_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property PeriodoMesJuros_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PeriodoMesJuros_vhist") Then
						e = Me._clause.JoinConditions("PeriodoMesJuros_vhist")
					Else
						e = New JoinCondition("PeriodoMesJuros_vhist", _VendaHist.Parameters.PeriodoMesJuros_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ValPrestServico_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValPrestServico_vhist") Then
						e = Me._clause.JoinConditions("ValPrestServico_vhist")
					Else
						e = New JoinCondition("ValPrestServico_vhist", _VendaHist.Parameters.ValPrestServico_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The getter takes no arguments, so its result depends only on the key literal and on
			''' what the clause's JoinConditions holds at the moment of the read.
			''' </summary>
			Public ReadOnly Property AnteciparCorrecaoProxPer_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("AnteciparCorrecaoProxPer_vhist") Then
						e = Me._clause.JoinConditions("AnteciparCorrecaoProxPer_vhist")
					Else
						e = New JoinCondition("AnteciparCorrecaoProxPer_vhist", _VendaHist.Parameters.AnteciparCorrecaoProxPer_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ValDescontoReneg_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValDescontoReneg_vhist") Then
						e = Me._clause.JoinConditions("ValDescontoReneg_vhist")
					Else
						e = New JoinCondition("ValDescontoReneg_vhist", _VendaHist.Parameters.ValDescontoReneg_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' ValDescontoReneg_vhist, ValAcrescimoReneg_vhist and ValRenegociado_vhist are
			''' independent entries, so a query that needs all three must read all three properties
			''' to register them.
			''' </summary>
			Public ReadOnly Property ValAcrescimoReneg_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValAcrescimoReneg_vhist") Then
						e = Me._clause.JoinConditions("ValAcrescimoReneg_vhist")
					Else
						e = New JoinCondition("ValAcrescimoReneg_vhist", _VendaHist.Parameters.ValAcrescimoReneg_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ValRenegociado_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValRenegociado_vhist") Then
						e = Me._clause.JoinConditions("ValRenegociado_vhist")
					Else
						e = New JoinCondition("ValRenegociado_vhist", _VendaHist.Parameters.ValRenegociado_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property PendenteValidarAlcada_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PendenteValidarAlcada_vhist") Then
						e = Me._clause.JoinConditions("PendenteValidarAlcada_vhist")
					Else
						e = New JoinCondition("PendenteValidarAlcada_vhist", _VendaHist.Parameters.PendenteValidarAlcada_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' RET_vhist and NumRet_vhist are distinct keys even though one name contains the
			''' other; each is looked up and registered only under its own literal.
			''' </summary>
			Public ReadOnly Property RET_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RET_vhist") Then
						e = Me._clause.JoinConditions("RET_vhist")
					Else
						e = New JoinCondition("RET_vhist", _VendaHist.Parameters.RET_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property NumRet_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumRet_vhist") Then
						e = Me._clause.JoinConditions("NumRet_vhist")
					Else
						e = New JoinCondition("NumRet_vhist", _VendaHist.Parameters.NumRet_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property NumCsf_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumCsf_vhist") Then
						e = Me._clause.JoinConditions("NumCsf_vhist")
					Else
						e = New JoinCondition("NumCsf_vhist", _VendaHist.Parameters.NumCsf_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property UtilizarDescUltimaParc_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UtilizarDescUltimaParc_vhist") Then
						e = Me._clause.JoinConditions("UtilizarDescUltimaParc_vhist")
					Else
						e = New JoinCondition("UtilizarDescUltimaParc_vhist", _VendaHist.Parameters.UtilizarDescUltimaParc_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' If JoinConditions is read before any property here has run, it has no
			''' DataAssinaturaCessao_vhist entry; the entry appears only once this getter has run on
			''' that clause.
			''' </summary>
			Public ReadOnly Property DataAssinaturaCessao_vhist() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataAssinaturaCessao_vhist") Then
						e = Me._clause.JoinConditions("DataAssinaturaCessao_vhist")
					Else
						e = New JoinCondition("DataAssinaturaCessao_vhist", _VendaHist.Parameters.DataAssinaturaCessao_vhist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

		End Class
		#End Region	

	End Class
	#End Region	

	#Region "JoinProxy"
	''' <summary>
	''' Indexes the joins of a query by alias and hands each one back wrapped as a JoinClause.
	''' ComVisible(False) keeps this type out of COM type libraries even if the assembly itself is
	''' exposed to COM.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Only forwards to the parameterless base constructor, giving a public way to create an
		''' empty proxy.
		''' </summary>
		Public Sub New()
			' JoinsProxy declares no fields of its own, so any set-up of the underlying join list
			' happens in the base constructor and nothing else here needs initializing.
			MyBase.New
		End Sub

		#Region "JoinCollection Indexer"
		''' <summary>
		''' Default makes proxy("alias") the shorthand for this lookup. Overloads declares it
		''' alongside the indexer inherited from ListJoinsParameter; inside this class the inherited
		''' one is reached only through MyBase.Item.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked before the base indexer is used, so an alias that is not in
				' the list yields Nothing rather than reaching MyBase.Item with an unknown key.
				' Callers must test the result for Nothing before using it.
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause is built on every read, so two reads of the same alias give
					' two distinct wrapper objects. Reference comparison between them is always
					' False, and anything kept only on one wrapper is not seen through the next
					' read.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An alias that is not in the list is not treated as an error here; the
					' Nothing result is the only signal the caller gets.
					Return Nothing
				End If
			End Get
		End Property
		#End Region	
	End Class
	#End Region	

End Class
