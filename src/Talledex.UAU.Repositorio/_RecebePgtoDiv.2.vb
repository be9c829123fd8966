' Exposes the columns of one database row as .NET properties on an abstract partial entity that
' derives from SqlClientEntity. Typed properties pass both a member of fields and the column name
' to GetField, then read or write through the base class's GetX and SetX helpers. Each s_ property
' wraps a typed column as text. Its getter checks IsColumnNull first and returns String.Empty for
' a null column. Its setter turns an empty value into SetColumnNull, or else converts the text
' with a SetXAsString helper and assigns it through the typed property of the same name without
' the s_ prefix.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _RecebePgtoDiv
    Inherits SqlClientEntity

' *********************************************************************************
'  Bloco dos membros
' *********************************************************************************

#Region "Public Properties"

' O uso de commentários ao lado da propriedade é usado para geração de documentação.
' Inclua comentários iniciados com três barras transversais para descrever nomes,
' parâmetros e valores.
' Os campos mostrados abaixo são baseados no dicionário de dados do banco.

Public Overridable Property CapDescontoCondicional_rpd() As String
Get
	' The two arguments to GetField name the same column and must be changed together. There is no
	' IsColumnNull check here, so a null column is handled by GetString alone.
	Return GetString(GetField(fields.CapDescontoCondicional_rpd, "CapDescontoCondicional_rpd"))
End Get
Set(value As String)
	' An empty string goes straight to SetString and does not clear the column. The s_ setters
	' below work differently.
	SetString(GetField(fields.CapDescontoCondicional_rpd, "CapDescontoCondicional_rpd"), value)
End Set
End Property

	''' <summary>
	''' Like CapDescontoCondicional_rpd, the column name here ends in lowercase "_rpd". The fields
	''' member and the literal passed to GetField use that same spelling.
	''' </summary>
	Public Overridable Property PercentDescontoCondicional_rpd() As Double
		Get
			Return GetDouble(GetField(fields.PercentDescontoCondicional_rpd, "PercentDescontoCondicional_rpd"))
		End Get
		Set(value As Double)
			SetDouble(GetField(fields.PercentDescontoCondicional_rpd, "PercentDescontoCondicional_rpd"), value)
		End Set
	End Property
	
	''' <summary>
	''' None of the three typed properties in this region has an s_ text wrapper in this file.
	''' Callers that want String.Empty for a null column must check for null themselves.
	''' </summary>
	Public Overridable Property NumMdr_Rpd() As Integer
		Get
			Return GetInteger(GetField(fields.NumMdr_Rpd, "NumMdr_Rpd"))
		End Get
		Set(value As Integer)
			SetInteger(GetField(fields.NumMdr_Rpd, "NumMdr_Rpd"), value)
		End Set
	End Property
	

#End Region  ' Public Properties

#Region "String Properties"

' Uma STRING PROPERTY permite que você obtenha e defina qualquer propriedade de quaisquer tipos
' sem receber erros de conversão. A propriedade será definida como uma string vazia quando
' a coluna for nula.

Public Overridable Property s_Empresa_Rpd() As [String]
Get
		' The null test runs before any conversion, so GetShortAsString is never given a null
		' column. A row whose Empresa_Rpd is null reads back as "".
		If IsColumnNull("Empresa_Rpd") Then
			Return [String].Empty
		Else
			Return GetShortAsString(GetField(fields.Empresa_Rpd, "Empresa_Rpd"))
		End If
End Get
Set(value As [String])
	' VB's string "=" treats Nothing as equal to String.Empty, so both Nothing and "" null the
	' column. A value of " " does not match and is passed on to the conversion.
	If ([String].Empty = value) Then
		SetColumnNull("Empresa_Rpd")
	Else
		' SetShortAsString turns the text into the short-typed value that Empresa_Rpd expects. For
		' example, "3" becomes 3 and is written through that property's own setter.
		Empresa_Rpd = SetShortAsString(value)
	End If
End Set
End Property

Public Overridable Property s_NumReceb_Rpd() As [String]
Get
		If IsColumnNull("NumReceb_Rpd") Then
			Return [String].Empty
		Else
			' Integer columns follow the same pattern, using GetIntegerAsString only after the
			' null check has passed.
			Return GetIntegerAsString(GetField(fields.NumReceb_Rpd, "NumReceb_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("NumReceb_Rpd")
	Else
		' Assigning "1500" stores 1500 in NumReceb_Rpd. Assigning "" stores a null column, which
		' later reads back as "", so both values survive a round trip.
		NumReceb_Rpd = SetIntegerAsString(value)
	End If
End Set
End Property

Public Overridable Property s_TipoRpg_Rpd() As [String]
Get
		If IsColumnNull("TipoRpg_Rpd") Then
			Return [String].Empty
		Else
			' Text columns still go through GetStringAsString, so that every s_ property uses the
			' same kind of call.
			Return GetStringAsString(GetField(fields.TipoRpg_Rpd, "TipoRpg_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("TipoRpg_Rpd")
	Else
		' Clearing TipoRpg_Rpd needs an empty string, which becomes a database null. Whether a
		' single space is kept as written is decided by SetStringAsString.
		TipoRpg_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_NumCont_Rpd() As [String]
Get
		If IsColumnNull("NumCont_Rpd") Then
			Return [String].Empty
		Else
			' NumCont_Rpd is read as a short, the same as Empresa_Rpd.
			Return GetShortAsString(GetField(fields.NumCont_Rpd, "NumCont_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("NumCont_Rpd")
	Else
		' The conversion is done by SetShortAsString. How it treats text outside the short range
		' is decided in that helper.
		NumCont_Rpd = SetShortAsString(value)
	End If
End Set
End Property

Public Overridable Property s_NumParc_Rpd() As [String]
Get
		If IsColumnNull("NumParc_Rpd") Then
			Return [String].Empty
		Else
			' The IsColumnNull check uses the literal column name, while the read uses
			' fields.NumParc_Rpd. Both must refer to the same column.
			Return GetIntegerAsString(GetField(fields.NumParc_Rpd, "NumParc_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("NumParc_Rpd")
	Else
		' For example, "12" becomes 12 in NumParc_Rpd, and "" clears the column instead of being
		' converted.
		NumParc_Rpd = SetIntegerAsString(value)
	End If
End Set
End Property

Public Overridable Property s_NumVend_Rpd() As [String]
Get
		If IsColumnNull("NumVend_Rpd") Then
			Return [String].Empty
		Else
			' NumVend_Rpd is an integer column, formatted for reading by GetIntegerAsString.
			Return GetIntegerAsString(GetField(fields.NumVend_Rpd, "NumVend_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("NumVend_Rpd")
	Else
		NumVend_Rpd = SetIntegerAsString(value)
	End If
End Set
End Property

Public Overridable Property s_Obra_Rpd() As [String]
Get
		If IsColumnNull("Obra_Rpd") Then
			Return [String].Empty
		Else
			' Obra_Rpd is a text column. A null column and an empty value cannot be told apart
			' through this property, because both read as "".
			Return GetStringAsString(GetField(fields.Obra_Rpd, "Obra_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("Obra_Rpd")
	Else
		' Any text except the empty string is passed through SetStringAsString to Obra_Rpd.
		Obra_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_ParcType_Rpd() As [String]
Get
		If IsColumnNull("ParcType_Rpd") Then
			Return [String].Empty
		Else
			' ParcType_Rpd follows the same null-then-read order as the other text columns.
			Return GetStringAsString(GetField(fields.ParcType_Rpd, "ParcType_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("ParcType_Rpd")
	Else
		ParcType_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_Tipo_Rpd() As [String]
Get
		If IsColumnNull("Tipo_Rpd") Then
			Return [String].Empty
		Else
			' Tipo_Rpd is read as text once it is known not to be null.
			Return GetStringAsString(GetField(fields.Tipo_Rpd, "Tipo_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("Tipo_Rpd")
	Else
		Tipo_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_NumParcGer_Rpd() As [String]
Get
		If IsColumnNull("NumParcGer_Rpd") Then
			Return [String].Empty
		Else
			' NumParcGer_Rpd is handled as an integer, like NumParc_Rpd.
			Return GetIntegerAsString(GetField(fields.NumParcGer_Rpd, "NumParcGer_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("NumParcGer_Rpd")
	Else
		' Assigning "" nulls NumParcGer_Rpd rather than storing 0.
		NumParcGer_Rpd = SetIntegerAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentValor_Rpd() As [String]
Get
		If IsColumnNull("PercentValor_Rpd") Then
			Return [String].Empty
		Else
			' Percentage columns are doubles. GetDoubleAsString does the formatting, which decides
			' how the decimal part appears.
			Return GetDoubleAsString(GetField(fields.PercentValor_Rpd, "PercentValor_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentValor_Rpd")
	Else
		' Text such as "2.5" is parsed by SetDoubleAsString before it reaches PercentValor_Rpd.
		' Which decimal separators are accepted depends on that helper.
		PercentValor_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentPrinc_Rpd() As [String]
Get
		If IsColumnNull("PercentPrinc_Rpd") Then
			Return [String].Empty
		Else
			' The same null guard applies to PercentPrinc_Rpd, so a null column never reaches
			' GetDoubleAsString.
			Return GetDoubleAsString(GetField(fields.PercentPrinc_Rpd, "PercentPrinc_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentPrinc_Rpd")
	Else
		PercentPrinc_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentCorr_Rpd() As [String]
Get
		If IsColumnNull("PercentCorr_Rpd") Then
			Return [String].Empty
		Else
			' PercentCorr_Rpd reads as a double formatted as text.
			Return GetDoubleAsString(GetField(fields.PercentCorr_Rpd, "PercentCorr_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentCorr_Rpd")
	Else
		PercentCorr_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentJurComp_Rpd() As [String]
Get
		If IsColumnNull("PercentJurComp_Rpd") Then
			Return [String].Empty
		Else
			' PercentJurComp_Rpd follows the same double pattern.
			Return GetDoubleAsString(GetField(fields.PercentJurComp_Rpd, "PercentJurComp_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentJurComp_Rpd")
	Else
		PercentJurComp_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentJurAtr_Rpd() As [String]
Get
		If IsColumnNull("PercentJurAtr_Rpd") Then
			Return [String].Empty
		Else
			Return GetDoubleAsString(GetField(fields.PercentJurAtr_Rpd, "PercentJurAtr_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentJurAtr_Rpd")
	Else
		' Empty clears PercentJurAtr_Rpd. Any other text must parse as a double in
		' SetDoubleAsString.
		PercentJurAtr_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentMultaAtr_Rpd() As [String]
Get
		If IsColumnNull("PercentMultaAtr_Rpd") Then
			Return [String].Empty
		Else
			Return GetDoubleAsString(GetField(fields.PercentMultaAtr_Rpd, "PercentMultaAtr_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentMultaAtr_Rpd")
	Else
		' Assigning "0" stores zero, while "" stores null. The two read back as "0"-style text and
		' "" respectively.
		PercentMultaAtr_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentAcres_Rpd() As [String]
Get
		If IsColumnNull("PercentAcres_Rpd") Then
			Return [String].Empty
		Else
			Return GetDoubleAsString(GetField(fields.PercentAcres_Rpd, "PercentAcres_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentAcres_Rpd")
	Else
		' PercentAcres_Rpd is converted the same way as the other percentages.
		PercentAcres_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentDesc_Rpd() As [String]
Get
		If IsColumnNull("PercentDesc_Rpd") Then
			Return [String].Empty
		Else
			Return GetDoubleAsString(GetField(fields.PercentDesc_Rpd, "PercentDesc_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentDesc_Rpd")
	Else
		' PercentDesc_Rpd takes the same string-to-double path.
		PercentDesc_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_Cap_Rpd() As [String]
Get
		If IsColumnNull("Cap_Rpd") Then
			Return [String].Empty
		Else
			' Cap_Rpd is a text column read through GetStringAsString.
			Return GetStringAsString(GetField(fields.Cap_Rpd, "Cap_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("Cap_Rpd")
	Else
		Cap_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentCorrAtr_Rpd() As [String]
Get
		If IsColumnNull("PercentCorrAtr_Rpd") Then
			Return [String].Empty
		Else
			Return GetDoubleAsString(GetField(fields.PercentCorrAtr_Rpd, "PercentCorrAtr_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentCorrAtr_Rpd")
	Else
		' PercentCorrAtr_Rpd is set from text through SetDoubleAsString.
		PercentCorrAtr_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_CapCorrecaoAtr_Rpd() As [String]
Get
		If IsColumnNull("CapCorrecaoAtr_Rpd") Then
			Return [String].Empty
		Else
			Return GetStringAsString(GetField(fields.CapCorrecaoAtr_Rpd, "CapCorrecaoAtr_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("CapCorrecaoAtr_Rpd")
	Else
		' CapCorrecaoAtr_Rpd takes non-empty text as given, passed through SetStringAsString.
		CapCorrecaoAtr_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_CapJuros_Rpd() As [String]
Get
		If IsColumnNull("CapJuros_Rpd") Then
			Return [String].Empty
		Else
			Return GetStringAsString(GetField(fields.CapJuros_Rpd, "CapJuros_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("CapJuros_Rpd")
	Else
		' Non-empty text for CapJuros_Rpd goes through SetStringAsString to the typed property.
		CapJuros_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_CapCorrecao_Rpd() As [String]
Get
		If IsColumnNull("CapCorrecao_Rpd") Then
			Return [String].Empty
		Else
			Return GetStringAsString(GetField(fields.CapCorrecao_Rpd, "CapCorrecao_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("CapCorrecao_Rpd")
	Else
		CapCorrecao_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_CapMulta_Rpd() As [String]
Get
		If IsColumnNull("CapMulta_Rpd") Then
			Return [String].Empty
		Else
			Return GetStringAsString(GetField(fields.CapMulta_Rpd, "CapMulta_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("CapMulta_Rpd")
	Else
		' CapMulta_Rpd follows the empty-means-null rule like every other s_ setter.
		CapMulta_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_CapJurosAtr_Rpd() As [String]
Get
		If IsColumnNull("CapJurosAtr_Rpd") Then
			Return [String].Empty
		Else
			Return GetStringAsString(GetField(fields.CapJurosAtr_Rpd, "CapJurosAtr_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("CapJurosAtr_Rpd")
	Else
		CapJurosAtr_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_CapAcrescimo_Rpd() As [String]
Get
		If IsColumnNull("CapAcrescimo_Rpd") Then
			Return [String].Empty
		Else
			Return GetStringAsString(GetField(fields.CapAcrescimo_Rpd, "CapAcrescimo_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("CapAcrescimo_Rpd")
	Else
		' CapAcrescimo_Rpd is assigned from text in the same way.
		CapAcrescimo_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_CapDesconto_Rpd() As [String]
Get
		If IsColumnNull("CapDesconto_Rpd") Then
			Return [String].Empty
		Else
			Return GetStringAsString(GetField(fields.CapDesconto_Rpd, "CapDesconto_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("CapDesconto_Rpd")
	Else
		CapDesconto_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentDescAntec_Rpd() As [String]
Get
		If IsColumnNull("PercentDescAntec_Rpd") Then
			Return [String].Empty
		Else
			' PercentDescAntec_Rpd is read as a double only when the column is not null.
			Return GetDoubleAsString(GetField(fields.PercentDescAntec_Rpd, "PercentDescAntec_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentDescAntec_Rpd")
	Else
		PercentDescAntec_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_CapDescontoAntec_Rpd() As [String]
Get
		If IsColumnNull("CapDescontoAntec_Rpd") Then
			Return [String].Empty
		Else
			Return GetStringAsString(GetField(fields.CapDescontoAntec_Rpd, "CapDescontoAntec_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("CapDescontoAntec_Rpd")
	Else
		' Assigning "" to CapDescontoAntec_Rpd nulls the column rather than storing an empty
		' string.
		CapDescontoAntec_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentJurCompEmb_Rpd() As [String]
Get
		If IsColumnNull("PercentJurCompEmb_Rpd") Then
			Return [String].Empty
		Else
			Return GetDoubleAsString(GetField(fields.PercentJurCompEmb_Rpd, "PercentJurCompEmb_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentJurCompEmb_Rpd")
	Else
		' PercentJurCompEmb_Rpd takes the same string-to-double path.
		PercentJurCompEmb_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentCorrEmb_Rpd() As [String]
Get
		If IsColumnNull("PercentCorrEmb_Rpd") Then
			Return [String].Empty
		Else
			Return GetDoubleAsString(GetField(fields.PercentCorrEmb_Rpd, "PercentCorrEmb_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentCorrEmb_Rpd")
	Else
		' PercentCorrEmb_Rpd is parsed by SetDoubleAsString before it is stored.
		PercentCorrEmb_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentTaxaBol_Rpd() As [String]
Get
		If IsColumnNull("PercentTaxaBol_Rpd") Then
			Return [String].Empty
		Else
			Return GetDoubleAsString(GetField(fields.PercentTaxaBol_Rpd, "PercentTaxaBol_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentTaxaBol_Rpd")
	Else
		' PercentTaxaBol_Rpd is handled as a double, like the other percentages.
		PercentTaxaBol_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_CapTaxaBol_Rpd() As [String]
Get
		If IsColumnNull("CapTaxaBol_Rpd") Then
			Return [String].Empty
		Else
			Return GetStringAsString(GetField(fields.CapTaxaBol_Rpd, "CapTaxaBol_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("CapTaxaBol_Rpd")
	Else
		' CapTaxaBol_Rpd is a text column, so a non-empty value is passed through unchanged apart
		' from SetStringAsString.
		CapTaxaBol_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_ObraFiscal_Rpd() As [String]
Get
		If IsColumnNull("ObraFiscal_Rpd") Then
			Return [String].Empty
		Else
			Return GetStringAsString(GetField(fields.ObraFiscal_Rpd, "ObraFiscal_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("ObraFiscal_Rpd")
	Else
		' Text assigned to ObraFiscal_Rpd goes through SetStringAsString. An empty value nulls the
		' column, the same as Obra_Rpd.
		ObraFiscal_Rpd = SetStringAsString(value)
	End If
End Set
End Property

Public Overridable Property s_PercentDescontoCusta_Rpd() As [String]
Get
		If IsColumnNull("PercentDescontoCusta_Rpd") Then
			Return [String].Empty
		Else
			Return GetDoubleAsString(GetField(fields.PercentDescontoCusta_Rpd, "PercentDescontoCusta_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("PercentDescontoCusta_Rpd")
	Else
		' PercentDescontoCusta_Rpd is a double column. An empty value nulls it.
		PercentDescontoCusta_Rpd = SetDoubleAsString(value)
	End If
End Set
End Property

Public Overridable Property s_CapDescontoCusta_Rpd() As [String]
Get
		If IsColumnNull("CapDescontoCusta_Rpd") Then
			Return [String].Empty
		Else
			Return GetStringAsString(GetField(fields.CapDescontoCusta_Rpd, "CapDescontoCusta_Rpd"))
		End If
End Get
Set(value As [String])
	If ([String].Empty = value) Then
		SetColumnNull("CapDescontoCusta_Rpd")
	Else
		' CapDescontoCusta_Rpd is the last text column. Empty text clears it, and any other text
		' goes through SetStringAsString.
		CapDescontoCusta_Rpd = SetStringAsString(value)
	End If
End Set
End Property


#End Region  ' String Properties

End Class  ' _RecebePgtoDiv
