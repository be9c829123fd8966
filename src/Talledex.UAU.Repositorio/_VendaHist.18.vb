' Builds aggregate parameters for the columns of _VendaHist, and each property read registers one
' on the entity's query as a side effect. TearOffAggregateParameter is nested in AggregateClause,
' which is nested in the MustInherit _VendaHist, so the outer class cannot be created directly and
' is used only through a derived class. Every property reaches the query through the _clause
' field, then its _entity, then Query. All properties of one instance therefore feed that single
' query. Which columns take part, and in what order, depends only on which properties the caller
' reads and when.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaHist
	Inherits SqlClientEntity

#Region "Aggregate Clause"
   Partial Public Class AggregateClause

Partial Public Class TearOffAggregateParameter

	''' <summary>
	''' Every property below follows the same three steps: build a parameter for one column,
	''' register it on the entity's query, and return it. Reading a property therefore changes
	''' the query. Each read registers one more parameter, so reading DataMnt_vhist twice adds
	''' two entries for the same column. Keep the returned value instead of reading the property
	''' again. Debugger watches and tooltips that evaluate the property add entries too.
	''' </summary>
	Public ReadOnly Property DataMnt_vhist() As AggregateParameter
		Get
			' The string literal must spell the property name exactly, and it must sit beside
			' the Parameters member of the same name. If a column is added or renamed in one
			' place but not the others, the literal and the member fall out of step. The
			' compiler checks the member name but never the string.
			Dim where As AggregateParameter = New AggregateParameter("DataMnt_vhist", Parameters.DataMnt_vhist)
			' Registration happens before the value is returned, so the parameter is already
			' part of the query even if the caller ignores the result. Nothing in this class
			' removes it again.
			_clause._entity.Query.AddAggregateParameter(where)
			' The Get has no Try block. If the constructor throws, nothing has been registered and
			' the exception reaches the caller. If AddAggregateParameter throws, that exception
			' also reaches the caller and no value is returned.
			Return where
		End Get
	End Property

	''' <summary>
	''' No property in this class checks _clause, _clause._entity or Query before using them. If any
	''' of them is Nothing, the read throws NullReferenceException after the AggregateParameter has
	''' been built, and that object is dropped without reaching the query.
	''' </summary>
	Public ReadOnly Property ObraFiscal_vhist() As AggregateParameter
		Get
			' New runs on every read and no field in this class keeps an earlier result. Each read
			' therefore comes from its own constructor call, and no per-column instance survives
			' between reads.
			Dim where As AggregateParameter = New AggregateParameter("ObraFiscal_vhist", Parameters.ObraFiscal_vhist)
			' The chain _clause._entity.Query is walked again on each read, so the parameter goes
			' to whatever query the chain reaches at that moment. If the chain reached a different
			' query between two reads, the two parameters would land on different queries.
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Calls to AddAggregateParameter happen in the order the properties are read, not the order
	''' they are declared. Reading MultaFracionada_vhist and then ObraFiscal_vhist registers
	''' MultaFracionada_vhist first, even though it is declared below.
	''' </summary>
	Public ReadOnly Property MultaFracionada_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("MultaFracionada_vhist", Parameters.MultaFracionada_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AntecipaJurosLinear_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("AntecipaJurosLinear_vhist", Parameters.AntecipaJurosLinear_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property PeriodoMesReajuste_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("PeriodoMesReajuste_vhist", Parameters.PeriodoMesReajuste_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' A read through a With block, such as .Contrato_vhist inside a With on this object, is still
	''' a property read. It registers a parameter each time the expression is evaluated.
	''' </summary>
	Public ReadOnly Property Contrato_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Contrato_vhist", Parameters.Contrato_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Vendedor_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Vendedor_vhist", Parameters.Vendedor_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Cliente_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Cliente_vhist", Parameters.Cliente_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' VB evaluates call arguments left to right. Passing ValorTot_vhist and ValDesconto_vhist as
	''' two arguments to one call registers ValorTot_vhist first, and swapping the arguments swaps
	''' the registration order.
	''' </summary>
	Public ReadOnly Property ValorTot_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValorTot_vhist", Parameters.ValorTot_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValDesconto_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValDesconto_vhist", Parameters.ValDesconto_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCadVen_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("UsrCadVen_vhist", Parameters.UsrCadVen_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrStatus_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("UsrStatus_vhist", Parameters.UsrStatus_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property IntExt_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("IntExt_vhist", Parameters.IntExt_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataVen_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataVen_vhist", Parameters.DataVen_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Code that enumerates the public properties of this class and calls their getters runs every
	''' Get here. Reflection with PropertyInfo.GetValue and data binding to the object both do this,
	''' and each registers one parameter per property read.
	''' </summary>
	Public ReadOnly Property StatusVen_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("StatusVen_vhist", Parameters.StatusVen_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValAcrescimo_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValAcrescimo_vhist", Parameters.ValAcrescimo_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Adiantamento_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Adiantamento_vhist", Parameters.Adiantamento_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property StatusEscritura_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("StatusEscritura_vhist", Parameters.StatusEscritura_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property StatusCobranca_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("StatusCobranca_vhist", Parameters.StatusCobranca_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValCorretagem_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValCorretagem_vhist", Parameters.ValCorretagem_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValLiberarCorretor_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValLiberarCorretor_vhist", Parameters.ValLiberarCorretor_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Besides _clause, the Get reads no state of this class and takes no arguments. The column
	''' name and the Parameters member are fixed, so the only thing that can vary between reads of
	''' Anexos_vhist is which query receives the parameter.
	''' </summary>
	Public ReadOnly Property Anexos_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Anexos_vhist", Parameters.Anexos_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCessao_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataCessao_vhist", Parameters.DataCessao_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCancel_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataCancel_vhist", Parameters.DataCancel_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodDvg_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CodDvg_vhist", Parameters.CodDvg_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumFin_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NumFin_vhist", Parameters.NumFin_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CobrarTaxaBol_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CobrarTaxaBol_vhist", Parameters.CobrarTaxaBol_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' DataCadVen_vhist and the earlier DataVen_vhist differ only by the Cad run in the middle.
	''' Each literal must keep its own spelling, or the returned parameter carries the other
	''' property's column name.
	''' </summary>
	Public ReadOnly Property DataCadVen_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataCadVen_vhist", Parameters.DataCadVen_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AlmoxCentral_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("AlmoxCentral_vhist", Parameters.AlmoxCentral_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Logging or debugging code that formats a property's result, for example in an interpolated
	''' string, still performs the read. It registers the parameter exactly as a query-building read
	''' does.
	''' </summary>
	Public ReadOnly Property TipoVenda_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("TipoVenda_vhist", Parameters.TipoVenda_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DiaRepasse_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DiaRepasse_vhist", Parameters.DiaRepasse_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' The four provision properties from here on differ only by prefix and suffix. When
	''' editing one, check that the literal and the Parameters member carry the same Val/Cap and
	''' Curto/Longo pair.
	''' </summary>
	Public ReadOnly Property ValProvisaoCurto_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValProvisaoCurto_vhist", Parameters.ValProvisaoCurto_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValProvisaoLongo_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValProvisaoLongo_vhist", Parameters.ValProvisaoLongo_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapProvisaoCurto_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapProvisaoCurto_vhist", Parameters.CapProvisaoCurto_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapProvisaoLongo_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapProvisaoLongo_vhist", Parameters.CapProvisaoLongo_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' DataIniContrato_vhist and DataFimContrato_vhist are independent, and reading one never
	''' registers the other. A caller that needs both columns must read both properties.
	''' </summary>
	Public ReadOnly Property DataIniContrato_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataIniContrato_vhist", Parameters.DataIniContrato_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataFimContrato_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataFimContrato_vhist", Parameters.DataFimContrato_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TipoFianca_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("TipoFianca_vhist", Parameters.TipoFianca_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Txt1, Txt2 and Txt3 differ by a single digit. When a neighbouring property is copied to
	''' make a new one, the digit must change in the property name, the literal and the
	''' Parameters member together.
	''' </summary>
	Public ReadOnly Property Txt1Fianca_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Txt1Fianca_vhist", Parameters.Txt1Fianca_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Txt2Fianca_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Txt2Fianca_vhist", Parameters.Txt2Fianca_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Txt3Fianca_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Txt3Fianca_vhist", Parameters.Txt3Fianca_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataFianca_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataFianca_vhist", Parameters.DataFianca_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValFianca_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValFianca_vhist", Parameters.ValFianca_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NomeSegIncendio_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NomeSegIncendio_vhist", Parameters.NomeSegIncendio_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ApoliceSegIncendio_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ApoliceSegIncendio_vhist", Parameters.ApoliceSegIncendio_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValSegIncendio_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValSegIncendio_vhist", Parameters.ValSegIncendio_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' A read inside a branch registers only when that branch runs. For example, If cond Then p =
	''' x.DataVencSegIncendio_vhist adds the parameter only when cond is True, so conditional code
	''' decides which columns reach the query.
	''' </summary>
	Public ReadOnly Property DataVencSegIncendio_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataVencSegIncendio_vhist", Parameters.DataVencSegIncendio_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValDescontoImposto_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValDescontoImposto_vhist", Parameters.ValDescontoImposto_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAprovacao_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataAprovacao_vhist", Parameters.DataAprovacao_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' No Get contains a SyncLock. Two threads reading properties of the same instance call
	''' AddAggregateParameter on the same query at the same time, and this class does nothing to
	''' coordinate them.
	''' </summary>
	Public ReadOnly Property UsrAprovacao_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("UsrAprovacao_vhist", Parameters.UsrAprovacao_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' HistLanc, HistLancRec and HistLancJurosCorrecao share a prefix. Each literal must carry
	''' its full name, or two properties would register parameters under the same column name.
	''' </summary>
	Public ReadOnly Property HistLanc_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("HistLanc_vhist", Parameters.HistLanc_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property HistLancRec_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("HistLancRec_vhist", Parameters.HistLancRec_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property HistLancJurosCorrecao_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("HistLancJurosCorrecao_vhist", Parameters.HistLancJurosCorrecao_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' With AndAlso or OrElse, an operand that reads a property runs only when the left-hand
	''' operand does not settle the result. Short-circuiting therefore also decides whether
	''' ZerarCorrecaoNegativa_vhist, or any other column, gets registered.
	''' </summary>
	Public ReadOnly Property ZerarCorrecaoNegativa_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ZerarCorrecaoNegativa_vhist", Parameters.ZerarCorrecaoNegativa_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property JuroAtrasoMensal_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("JuroAtrasoMensal_vhist", Parameters.JuroAtrasoMensal_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CorrecaoCrescente_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CorrecaoCrescente_vhist", Parameters.CorrecaoCrescente_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' The upper-case run in SPEDPisCofins must stay the same in the property name, the literal
	''' and the Parameters member. Changing the case in one place alone leaves them out of step.
	''' </summary>
	Public ReadOnly Property SPEDPisCofins_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("SPEDPisCofins_vhist", Parameters.SPEDPisCofins_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CorrecaoAtrasoPerson_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtrasoPerson_vhist", Parameters.CorrecaoAtrasoPerson_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' ContratoCEF_vhist begins with the same text as Contrato_vhist. The literal here must keep
	''' the CEF run so that the two properties register different column names.
	''' </summary>
	Public ReadOnly Property ContratoCEF_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ContratoCEF_vhist", Parameters.ContratoCEF_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Atividade_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Atividade_vhist", Parameters.Atividade_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Each Baixa and Cessao variant pairs with a plain Curto or Longo property above. Keep the
	''' literal, including its suffix, identical to this property's own name rather than its
	''' base column.
	''' </summary>
	Public ReadOnly Property ValProvisaoCurtoBaixa_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValProvisaoCurtoBaixa_vhist", Parameters.ValProvisaoCurtoBaixa_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValProvisaoLongoBaixa_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValProvisaoLongoBaixa_vhist", Parameters.ValProvisaoLongoBaixa_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValProvisaoCurtoCessao_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValProvisaoCurtoCessao_vhist", Parameters.ValProvisaoCurtoCessao_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValProvisaoLongoCessao_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValProvisaoLongoCessao_vhist", Parameters.ValProvisaoLongoCessao_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapProvisaoCurtoBaixa_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapProvisaoCurtoBaixa_vhist", Parameters.CapProvisaoCurtoBaixa_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapProvisaoLongoBaixa_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapProvisaoLongoBaixa_vhist", Parameters.CapProvisaoLongoBaixa_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property HistLancBaixaProvisao_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("HistLancBaixaProvisao_vhist", Parameters.HistLancBaixaProvisao_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' A read placed in a loop body registers once per iteration. Reading Validador_vhist inside a
	''' loop that runs 3 times adds 3 entries for the same column.
	''' </summary>
	Public ReadOnly Property Validador_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Validador_vhist", Parameters.Validador_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property JurosAnual_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("JurosAnual_vhist", Parameters.JurosAnual_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' PeriodoMesJuros_vhist and PeriodoMesReajuste_vhist, declared near the top, share the
	''' PeriodoMes prefix and differ only in their endings. The literal and the Parameters member
	''' here must both carry Juros.
	''' </summary>
	Public ReadOnly Property PeriodoMesJuros_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("PeriodoMesJuros_vhist", Parameters.PeriodoMesJuros_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValPrestServico_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValPrestServico_vhist", Parameters.ValPrestServico_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AnteciparCorrecaoProxPer_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("AnteciparCorrecaoProxPer_vhist", Parameters.AnteciparCorrecaoProxPer_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValDescontoReneg_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValDescontoReneg_vhist", Parameters.ValDescontoReneg_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValAcrescimoReneg_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValAcrescimoReneg_vhist", Parameters.ValAcrescimoReneg_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' ValRenegociado_vhist spells out Renegociado, while ValDescontoReneg_vhist and
	''' ValAcrescimoReneg_vhist end in Reneg. Each literal keeps its own property's spelling, so a
	''' text search for one form will not find the other.
	''' </summary>
	Public ReadOnly Property ValRenegociado_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValRenegociado_vhist", Parameters.ValRenegociado_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property PendenteValidarAlcada_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("PendenteValidarAlcada_vhist", Parameters.PendenteValidarAlcada_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' RET keeps its upper-case spelling in the literal, the same as the property and the
	''' Parameters member. A change of case in one of these alone leaves the other two out of
	''' step.
	''' </summary>
	Public ReadOnly Property RET_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("RET_vhist", Parameters.RET_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' New columns follow the same shape as this last property: a literal equal to the property
	''' name, the matching Parameters member, registration on the entity's query, then return.
	''' </summary>
	Public ReadOnly Property NumRet_vhist() As AggregateParameter
		Get
			' Putting a property read inside a lambda or LINQ expression delays the read until
			' that code runs. The parameter is then registered at execution time, and once more
			' each time the expression is evaluated.
			Dim where As AggregateParameter = New AggregateParameter("NumRet_vhist", Parameters.NumRet_vhist)
			_clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

End Class

End Class

#End Region

End Class
