' Exposes each sale-history column through a string property and builds the ADO commands the base
' entity uses to insert, update and delete rows. Every s_ property reads by checking the column
' for null first and then converting the stored value with a typed base helper. It writes by
' clearing the column on empty input, or by parsing the text and assigning it to the typed
' property of the same name. Where and Aggregate each hand out a single clause object per entity,
' created on first use and kept in a field. Insert and update commands take their parameters from
' CreateParameters, while delete attaches only the four key parameters.
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _VendaHist
	 Inherits SqlClientEntity

#Region "Property ""s_"" methods"

	''' <summary>
	''' Every s_ property in this region follows one pattern. The getter returns "" for a database
	''' null and otherwise the helper's text for the stored value. The setter turns "" into a null
	''' column and passes any other text to the matching Set…AsString parser. The text form
	''' therefore carries null as "", so binding code can read and write this column without
	''' handling DBNull.
	''' </summary>
	Public Overridable Property [s_DataAprovacao_vhist]() As [String]
		Get
			' The null test runs before GetField, so the conversion helper is only reached for a
			' column that holds a value.
			If IsColumnNull(_VendaHist.ColumnNames.DataAprovacao_vhist) Then
				Return string.Empty
			Else
				Return GetDateTimeAsString(Me.GetField(Me.fields.DataAprovacao_vhist, _VendaHist.ColumnNames.DataAprovacao_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			' In Visual Basic, Nothing compares equal to String.Empty, so both Nothing and ""
			' clear the column. A string of spaces is not equal to "" and is passed to the parser
			' instead.
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.DataAprovacao_vhist)
			Else
				' The parsed value goes through the typed DataAprovacao_vhist property rather than
				' straight into the field, so whatever that property does on assignment also runs
				' for text input.
				Me.DataAprovacao_vhist = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns, assigning "" stores null rather than an empty string. Reading that column
	''' back then also gives "", so an empty value and a null look the same through this property.
	''' </summary>
	Public Overridable Property [s_UsrAprovacao_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.UsrAprovacao_vhist) Then
				Return string.Empty
			Else
				Return GetStringAsString(Me.GetField(Me.fields.UsrAprovacao_vhist, _VendaHist.ColumnNames.UsrAprovacao_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.UsrAprovacao_vhist)
			Else
				Me.UsrAprovacao_vhist = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same string round trip as s_UsrAprovacao_vhist; only the column and typed property differ.
	''' </summary>
	Public Overridable Property [s_HistLanc_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.HistLanc_vhist) Then
				Return string.Empty
			Else
				Return GetStringAsString(Me.GetField(Me.fields.HistLanc_vhist, _VendaHist.ColumnNames.HistLanc_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.HistLanc_vhist)
			Else
				Me.HistLanc_vhist = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_HistLancRec_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.HistLancRec_vhist) Then
				Return string.Empty
			Else
				Return GetStringAsString(Me.GetField(Me.fields.HistLancRec_vhist, _VendaHist.ColumnNames.HistLancRec_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.HistLancRec_vhist)
			Else
				Me.HistLancRec_vhist = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_HistLancJurosCorrecao_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.HistLancJurosCorrecao_vhist) Then
				Return string.Empty
			Else
				Return GetStringAsString(Me.GetField(Me.fields.HistLancJurosCorrecao_vhist, _VendaHist.ColumnNames.HistLancJurosCorrecao_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.HistLancJurosCorrecao_vhist)
			Else
				Me.HistLancJurosCorrecao_vhist = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean columns use GetBooleanAsString and SetBooleanAsString. The accepted spellings of
	''' true and false are decided by those helpers, not here. Clearing with "" gives null, which is
	''' a third state apart from true and false.
	''' </summary>
	Public Overridable Property [s_ZerarCorrecaoNegativa_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.ZerarCorrecaoNegativa_vhist) Then
				Return string.Empty
			Else
				Return GetBooleanAsString(Me.GetField(Me.fields.ZerarCorrecaoNegativa_vhist, _VendaHist.ColumnNames.ZerarCorrecaoNegativa_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.ZerarCorrecaoNegativa_vhist)
			Else
				Me.ZerarCorrecaoNegativa_vhist = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same Boolean pattern as s_ZerarCorrecaoNegativa_vhist. A null here reads as "", not as a
	''' false value.
	''' </summary>
	Public Overridable Property [s_JuroAtrasoMensal_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.JuroAtrasoMensal_vhist) Then
				Return string.Empty
			Else
				Return GetBooleanAsString(Me.GetField(Me.fields.JuroAtrasoMensal_vhist, _VendaHist.ColumnNames.JuroAtrasoMensal_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.JuroAtrasoMensal_vhist)
			Else
				Me.JuroAtrasoMensal_vhist = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_CorrecaoCrescente_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.CorrecaoCrescente_vhist) Then
				Return string.Empty
			Else
				Return GetBooleanAsString(Me.GetField(Me.fields.CorrecaoCrescente_vhist, _VendaHist.ColumnNames.CorrecaoCrescente_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.CorrecaoCrescente_vhist)
			Else
				Me.CorrecaoCrescente_vhist = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_SPEDPisCofins_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.SPEDPisCofins_vhist) Then
				Return string.Empty
			Else
				Return GetBooleanAsString(Me.GetField(Me.fields.SPEDPisCofins_vhist, _VendaHist.ColumnNames.SPEDPisCofins_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.SPEDPisCofins_vhist)
			Else
				Me.SPEDPisCofins_vhist = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_CorrecaoAtrasoPerson_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.CorrecaoAtrasoPerson_vhist) Then
				Return string.Empty
			Else
				Return GetBooleanAsString(Me.GetField(Me.fields.CorrecaoAtrasoPerson_vhist, _VendaHist.ColumnNames.CorrecaoAtrasoPerson_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.CorrecaoAtrasoPerson_vhist)
			Else
				Me.CorrecaoAtrasoPerson_vhist = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column handled like s_HistLanc_vhist, so assigning "" cannot save an empty text and
	''' nulls the column instead.
	''' </summary>
	Public Overridable Property [s_ContratoCEF_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.ContratoCEF_vhist) Then
				Return string.Empty
			Else
				Return GetStringAsString(Me.GetField(Me.fields.ContratoCEF_vhist, _VendaHist.ColumnNames.ContratoCEF_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.ContratoCEF_vhist)
			Else
				Me.ContratoCEF_vhist = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Atividade_vhist is one of the two columns in this file read and written through the Byte
	''' helpers; the other is JurosAnual_vhist. Text that SetByteAsString cannot turn into its
	''' result type fails inside that helper, before the typed property is assigned.
	''' </summary>
	Public Overridable Property [s_Atividade_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.Atividade_vhist) Then
				Return string.Empty
			Else
				Return GetByteAsString(Me.GetField(Me.fields.Atividade_vhist, _VendaHist.ColumnNames.Atividade_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.Atividade_vhist)
			Else
				Me.Atividade_vhist = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The Val… amount columns in this file go through the Double helpers. The text produced and
	''' accepted for fractions is therefore decided by GetDoubleAsString and SetDoubleAsString.
	''' </summary>
	Public Overridable Property [s_ValProvisaoCurtoBaixa_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.ValProvisaoCurtoBaixa_vhist) Then
				Return string.Empty
			Else
				Return GetDoubleAsString(Me.GetField(Me.fields.ValProvisaoCurtoBaixa_vhist, _VendaHist.ColumnNames.ValProvisaoCurtoBaixa_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.ValProvisaoCurtoBaixa_vhist)
			Else
				Me.ValProvisaoCurtoBaixa_vhist = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_ValProvisaoLongoBaixa_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.ValProvisaoLongoBaixa_vhist) Then
				Return string.Empty
			Else
				Return GetDoubleAsString(Me.GetField(Me.fields.ValProvisaoLongoBaixa_vhist, _VendaHist.ColumnNames.ValProvisaoLongoBaixa_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.ValProvisaoLongoBaixa_vhist)
			Else
				Me.ValProvisaoLongoBaixa_vhist = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_ValProvisaoCurtoCessao_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.ValProvisaoCurtoCessao_vhist) Then
				Return string.Empty
			Else
				Return GetDoubleAsString(Me.GetField(Me.fields.ValProvisaoCurtoCessao_vhist, _VendaHist.ColumnNames.ValProvisaoCurtoCessao_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.ValProvisaoCurtoCessao_vhist)
			Else
				Me.ValProvisaoCurtoCessao_vhist = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_ValProvisaoLongoCessao_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.ValProvisaoLongoCessao_vhist) Then
				Return string.Empty
			Else
				Return GetDoubleAsString(Me.GetField(Me.fields.ValProvisaoLongoCessao_vhist, _VendaHist.ColumnNames.ValProvisaoLongoCessao_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.ValProvisaoLongoCessao_vhist)
			Else
				Me.ValProvisaoLongoCessao_vhist = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Unlike the Val… provision amounts next to them, the Cap… provision columns use the string
	''' helpers, so their text is stored as given rather than parsed as a number.
	''' </summary>
	Public Overridable Property [s_CapProvisaoCurtoBaixa_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.CapProvisaoCurtoBaixa_vhist) Then
				Return string.Empty
			Else
				Return GetStringAsString(Me.GetField(Me.fields.CapProvisaoCurtoBaixa_vhist, _VendaHist.ColumnNames.CapProvisaoCurtoBaixa_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.CapProvisaoCurtoBaixa_vhist)
			Else
				Me.CapProvisaoCurtoBaixa_vhist = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_CapProvisaoLongoBaixa_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.CapProvisaoLongoBaixa_vhist) Then
				Return string.Empty
			Else
				Return GetStringAsString(Me.GetField(Me.fields.CapProvisaoLongoBaixa_vhist, _VendaHist.ColumnNames.CapProvisaoLongoBaixa_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.CapProvisaoLongoBaixa_vhist)
			Else
				Me.CapProvisaoLongoBaixa_vhist = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column with the same empty-to-null rule as the other HistLanc… properties.
	''' </summary>
	Public Overridable Property [s_HistLancBaixaProvisao_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.HistLancBaixaProvisao_vhist) Then
				Return string.Empty
			Else
				Return GetStringAsString(Me.GetField(Me.fields.HistLancBaixaProvisao_vhist, _VendaHist.ColumnNames.HistLancBaixaProvisao_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.HistLancBaixaProvisao_vhist)
			Else
				Me.HistLancBaixaProvisao_vhist = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Validador_vhist uses the Double helpers like the amount columns, so its text goes through
	''' the same numeric parsing.
	''' </summary>
	Public Overridable Property [s_Validador_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.Validador_vhist) Then
				Return string.Empty
			Else
				Return GetDoubleAsString(Me.GetField(Me.fields.Validador_vhist, _VendaHist.ColumnNames.Validador_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.Validador_vhist)
			Else
				Me.Validador_vhist = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Second of the two Byte columns; the same parsing rules as s_Atividade_vhist apply.
	''' </summary>
	Public Overridable Property [s_JurosAnual_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.JurosAnual_vhist) Then
				Return string.Empty
			Else
				Return GetByteAsString(Me.GetField(Me.fields.JurosAnual_vhist, _VendaHist.ColumnNames.JurosAnual_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.JurosAnual_vhist)
			Else
				Me.JurosAnual_vhist = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' PeriodoMesJuros_vhist and NumRet_vhist are the two columns here read and written with the
	''' Short helpers.
	''' </summary>
	Public Overridable Property [s_PeriodoMesJuros_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.PeriodoMesJuros_vhist) Then
				Return string.Empty
			Else
				Return GetShortAsString(Me.GetField(Me.fields.PeriodoMesJuros_vhist, _VendaHist.ColumnNames.PeriodoMesJuros_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.PeriodoMesJuros_vhist)
			Else
				Me.PeriodoMesJuros_vhist = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_ValPrestServico_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.ValPrestServico_vhist) Then
				Return string.Empty
			Else
				Return GetDoubleAsString(Me.GetField(Me.fields.ValPrestServico_vhist, _VendaHist.ColumnNames.ValPrestServico_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.ValPrestServico_vhist)
			Else
				Me.ValPrestServico_vhist = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean pattern again; "" clears the column instead of storing false.
	''' </summary>
	Public Overridable Property [s_AnteciparCorrecaoProxPer_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.AnteciparCorrecaoProxPer_vhist) Then
				Return string.Empty
			Else
				Return GetBooleanAsString(Me.GetField(Me.fields.AnteciparCorrecaoProxPer_vhist, _VendaHist.ColumnNames.AnteciparCorrecaoProxPer_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.AnteciparCorrecaoProxPer_vhist)
			Else
				Me.AnteciparCorrecaoProxPer_vhist = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The three Reneg… amounts use the Double helpers. Each one is nulled on its own when "", so
	''' clearing one leaves the other two unchanged.
	''' </summary>
	Public Overridable Property [s_ValDescontoReneg_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.ValDescontoReneg_vhist) Then
				Return string.Empty
			Else
				Return GetDoubleAsString(Me.GetField(Me.fields.ValDescontoReneg_vhist, _VendaHist.ColumnNames.ValDescontoReneg_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.ValDescontoReneg_vhist)
			Else
				Me.ValDescontoReneg_vhist = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_ValAcrescimoReneg_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.ValAcrescimoReneg_vhist) Then
				Return string.Empty
			Else
				Return GetDoubleAsString(Me.GetField(Me.fields.ValAcrescimoReneg_vhist, _VendaHist.ColumnNames.ValAcrescimoReneg_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.ValAcrescimoReneg_vhist)
			Else
				Me.ValAcrescimoReneg_vhist = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_ValRenegociado_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.ValRenegociado_vhist) Then
				Return string.Empty
			Else
				Return GetDoubleAsString(Me.GetField(Me.fields.ValRenegociado_vhist, _VendaHist.ColumnNames.ValRenegociado_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.ValRenegociado_vhist)
			Else
				Me.ValRenegociado_vhist = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean pattern; a null reads back as "", so callers testing for "True" or "False" must also
	''' handle "".
	''' </summary>
	Public Overridable Property [s_PendenteValidarAlcada_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.PendenteValidarAlcada_vhist) Then
				Return string.Empty
			Else
				Return GetBooleanAsString(Me.GetField(Me.fields.PendenteValidarAlcada_vhist, _VendaHist.ColumnNames.PendenteValidarAlcada_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.PendenteValidarAlcada_vhist)
			Else
				Me.PendenteValidarAlcada_vhist = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_RET_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.RET_vhist) Then
				Return string.Empty
			Else
				Return GetBooleanAsString(Me.GetField(Me.fields.RET_vhist, _VendaHist.ColumnNames.RET_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.RET_vhist)
			Else
				Me.RET_vhist = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Short column, parsed by SetShortAsString like s_PeriodoMesJuros_vhist.
	''' </summary>
	Public Overridable Property [s_NumRet_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.NumRet_vhist) Then
				Return string.Empty
			Else
				Return GetShortAsString(Me.GetField(Me.fields.NumRet_vhist, _VendaHist.ColumnNames.NumRet_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.NumRet_vhist)
			Else
				Me.NumRet_vhist = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' NumCsf_vhist is the only column in this file that goes through the Integer helpers.
	''' </summary>
	Public Overridable Property [s_NumCsf_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.NumCsf_vhist) Then
				Return string.Empty
			Else
				Return GetIntegerAsString(Me.GetField(Me.fields.NumCsf_vhist, _VendaHist.ColumnNames.NumCsf_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.NumCsf_vhist)
			Else
				Me.NumCsf_vhist = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_UtilizarDescUltimaParc_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.UtilizarDescUltimaParc_vhist) Then
				Return string.Empty
			Else
				Return GetBooleanAsString(Me.GetField(Me.fields.UtilizarDescUltimaParc_vhist, _VendaHist.ColumnNames.UtilizarDescUltimaParc_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.UtilizarDescUltimaParc_vhist)
			Else
				Me.UtilizarDescUltimaParc_vhist = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' DataAssinaturaCessao_vhist and DataAprovacao_vhist are the two DateTime columns in this
	''' file. Both are shown and parsed as text by the DateTime helpers, and "" clears the date.
	''' </summary>
	Public Overridable Property [s_DataAssinaturaCessao_vhist]() As [String]
		Get
			If IsColumnNull(_VendaHist.ColumnNames.DataAssinaturaCessao_vhist) Then
				Return string.Empty
			Else
				Return GetDateTimeAsString(Me.GetField(Me.fields.DataAssinaturaCessao_vhist, _VendaHist.ColumnNames.DataAssinaturaCessao_vhist))
			End If
		End Get
		Set(ByVal value As [String])
			If String.Empty = value Then 
				Me.SetColumnNull(ColumnNames.DataAssinaturaCessao_vhist)
			Else
				Me.DataAssinaturaCessao_vhist = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' The clause is created on the first call and cached in _whereClause. Every later call on the
    ''' same entity returns that same instance, so settings made through it stay in place between
    ''' calls.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Lazily created and cached in _aggregateClause in the same way as Where, giving one
    ''' AggregateClause per entity instance.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region	

    ''' <summary>
    ''' Builds a parameterised INSERT whose column list comes from the parameters that
    ''' CreateParameters attaches, rather than from a fixed list of columns.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim sbColumnNames As New StringBuilder
		Dim sbColumnValues As New StringBuilder
		 		
		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters must run before the loop, because the loop derives both the column list
		' and the placeholders from cmd.Parameters.
		CreateParameters(cmd)

		' Each parameter name loses its "@" and is bracketed as a column, with one "?" placeholder
		' per parameter. For example, @Empresa_vhist and @Obra_vhist become
		' "[Empresa_vhist],[Obra_vhist],". Both lists are built in one loop, so the positional "?"
		' markers line up with the columns in parameter order.
		For Each p As Parameter In cmd.Parameters
			sbColumnNames.Append("[")
			sbColumnNames.Append(p.Name.Replace("@", ""))
			sbColumnNames.Append("],")
			sbColumnValues.Append("?,")
		Next					
	
		' ToString(0, Length - 1) drops the trailing comma, so "?,?," becomes "?,?". If no
		' parameters were created, Length - 1 is -1 and the call throws, so at least one parameter
		' is required. The table name comes from QuerySource.
		cmd.CommandText = _
			String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColumnNames.ToString(0, sbColumnNames.Length - 1), sbColumnValues.ToString(0, sbColumnValues.Length - 1))

		Return cmd
    End Function
    
    ''' <summary>
    ''' Unlike insert, the UPDATE text is not built here. GetSQLUpdate receives the parameter
    ''' collection that CreateParameters filled, so it must run after that call.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()     
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
    End Function
	
    ''' <summary>
    ''' Delete builds its own parameter list instead of calling CreateParameters, so only the four
    ''' key parameters are attached to the command.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
		Dim sb As New StringBuilder
		Dim cmd As Command = New CommandClass()
			
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The four key parameters are appended in a fixed order: Empresa, Obra, NumVend, then Num.
		' Changing this order changes the positions in which they are attached to the command.
		cmd.Parameters.Append(_VendaHist.Parameters.Empresa_vhist)
		cmd.Parameters.Append(_VendaHist.Parameters.Obra_vhist)
		cmd.Parameters.Append(_VendaHist.Parameters.NumVend_vhist)
		cmd.Parameters.Append(_VendaHist.Parameters.Num_vhist)
		' The command text starts with whatever UAUADODBUtil.CriaDeclaracaoParametros returns for
		' the four parameters already appended. The parameters must therefore be added before this
		' call.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The DELETE is concatenated after that text with &=, not assigned, so the generated
		' prefix is kept. The filter comes from GetWherePrimaryKey, and the table name comes from
		' QuerySource.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		Return cmd
    End Function

End Class
