' Exposes the columns of one database row as typed, overridable properties of an abstract entity
' built on DAL.SqlClientEntity. Each typed property passes both its fields entry and its column
' name to GetField, then reads or writes the result through the matching typed helper
' (GetDouble/SetDouble, GetBoolean/SetBoolean and so on). The s_ properties give a string view of
' other columns: a null column reads as String.Empty, writing an empty string stores null, and any
' other text is converted and assigned to the same-named typed property without the prefix. The
' string view can therefore be mixed freely with direct typed access to the same column.
Partial Public MustInherit Class _Ferias : Inherits DAL.SqlClientEntity

#Region " Automatic Code "

	''' <summary>
	''' The getter makes no IsColumnNull check, unlike the s_ properties below, so what a null
	''' column yields here is left to GetDouble.
	''' </summary>
	Public Overridable Property QtdeDiasAbono_Fer As Double
		Get
			' The fields entry and the literal column name go to GetField together, so renaming a
			' column means changing both arguments and the property name in step.
			Return GetDouble(GetField(fields.QtdeDiasAbono_Fer, "QtdeDiasAbono_Fer"))
		End Get
		Set
			SetDouble(GetField(fields.QtdeDiasAbono_Fer, "QtdeDiasAbono_Fer"), value)
		End Set
	End Property

	''' <summary>
	''' Booleans are read and written through GetBoolean/SetBoolean with the same GetField lookup as
	''' every typed property in this file.
	''' </summary>
	Public Overridable Property AvosInteiroFracionado_Fer As Boolean
		Get
			Return GetBoolean(GetField(fields.AvosInteiroFracionado_Fer, "AvosInteiroFracionado_Fer"))
		End Get
		Set
			SetBoolean(GetField(fields.AvosInteiroFracionado_Fer, "AvosInteiroFracionado_Fer"), value)
		End Set
	End Property

	Public Overridable Property FeriasConvencao_Fer As Boolean
		Get
			Return GetBoolean(GetField(fields.FeriasConvencao_Fer, "FeriasConvencao_Fer"))
		End Get
		Set
			SetBoolean(GetField(fields.FeriasConvencao_Fer, "FeriasConvencao_Fer"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime columns use GetDateTime/SetDateTime; as with the other typed properties, there is
	''' no null check before the read.
	''' </summary>
	Public Overridable Property DataIniFerias_Fer As DateTime
		Get
			Return GetDateTime(GetField(fields.DataIniFerias_Fer, "DataIniFerias_Fer"))
		End Get
		Set
			SetDateTime(GetField(fields.DataIniFerias_Fer, "DataIniFerias_Fer"), value)
		End Set
	End Property

	Public Overridable Property DataFimFerias_Fer As DateTime
		Get
			Return GetDateTime(GetField(fields.DataFimFerias_Fer, "DataFimFerias_Fer"))
		End Get
		Set
			SetDateTime(GetField(fields.DataFimFerias_Fer, "DataFimFerias_Fer"), value)
		End Set
	End Property

	Public Overridable Property CodCargo_Fer As String
		Get
			Return GetString(GetField(fields.CodCargo_Fer, "CodCargo_Fer"))
		End Get
		Set
			SetString(GetField(fields.CodCargo_Fer, "CodCargo_Fer"), value)
		End Set
	End Property

	''' <summary>
	''' Integer column, so assigned values are limited to the Int32 range by the language.
	''' </summary>
	Public Overridable Property NumFunc_Fer As Integer
		Get
			Return GetInteger(GetField(fields.NumFunc_Fer, "NumFunc_Fer"))
		End Get
		Set
			SetInteger(GetField(fields.NumFunc_Fer, "NumFunc_Fer"), value)
		End Set
	End Property

	Public Overridable Property CodDep_Fer As String
		Get
			Return GetString(GetField(fields.CodDep_Fer, "CodDep_Fer"))
		End Get
		Set
			SetString(GetField(fields.CodDep_Fer, "CodDep_Fer"), value)
		End Set
	End Property

	Public Overridable Property MediasHoraExtraSeparada_Fer As Boolean
		Get
			Return GetBoolean(GetField(fields.MediasHoraExtraSeparada_Fer, "MediasHoraExtraSeparada_Fer"))
		End Get
		Set
			SetBoolean(GetField(fields.MediasHoraExtraSeparada_Fer, "MediasHoraExtraSeparada_Fer"), value)
		End Set
	End Property

	Public Overridable Property Observacao_Fer As String
		Get
			Return GetString(GetField(fields.Observacao_Fer, "Observacao_Fer"))
		End Get
		Set
			SetString(GetField(fields.Observacao_Fer, "Observacao_Fer"), value)
		End Set
	End Property

	Public Overridable Property QtdeDiasLicRemunerada_Fer As Double
		Get
			Return GetDouble(GetField(fields.QtdeDiasLicRemunerada_Fer, "QtdeDiasLicRemunerada_Fer"))
		End Get
		Set
			SetDouble(GetField(fields.QtdeDiasLicRemunerada_Fer, "QtdeDiasLicRemunerada_Fer"), value)
		End Set
	End Property

	''' <summary>
	''' Declared as Byte, so only values from 0 to 255 can be assigned; a larger count must be
	''' narrowed by the caller, and a checked conversion raises OverflowException.
	''' </summary>
	Public Overridable Property QtdeDiasNConsiderados_fer As Byte
		Get
			Return GetByte(GetField(fields.QtdeDiasNConsiderados_fer, "QtdeDiasNConsiderados_fer"))
		End Get
		Set
			SetByte(GetField(fields.QtdeDiasNConsiderados_fer, "QtdeDiasNConsiderados_fer"), value)
		End Set
	End Property

	Public Overridable Property AbonoDasFaltas_fer As Boolean
		Get
			Return GetBoolean(GetField(fields.AbonoDasFaltas_fer, "AbonoDasFaltas_fer"))
		End Get
		Set
			SetBoolean(GetField(fields.AbonoDasFaltas_fer, "AbonoDasFaltas_fer"), value)
		End Set
	End Property

	Public Overridable Property DobroParcial_fer As Boolean
		Get
			Return GetBoolean(GetField(fields.DobroParcial_fer, "DobroParcial_fer"))
		End Get
		Set
			SetBoolean(GetField(fields.DobroParcial_fer, "DobroParcial_fer"), value)
		End Set
	End Property

	Public Overridable Property CalculoUmTerco_Fer As Boolean
		Get
			Return GetBoolean(GetField(fields.CalculoUmTerco_Fer, "CalculoUmTerco_Fer"))
		End Get
		Set
			SetBoolean(GetField(fields.CalculoUmTerco_Fer, "CalculoUmTerco_Fer"), value)
		End Set
	End Property

	''' <summary>
	''' Short limits assigned values to -32768 through 32767.
	''' </summary>
	Public Overridable Property NumFerSemUmTerco_Fer As Short
		Get
			Return GetShort(GetField(fields.NumFerSemUmTerco_Fer, "NumFerSemUmTerco_Fer"))
		End Get
		Set
			SetShort(GetField(fields.NumFerSemUmTerco_Fer, "NumFerSemUmTerco_Fer"), value)
		End Set
	End Property

	Public Overridable Property RemuneracaoUmTerco_Fer As Boolean
		Get
			Return GetBoolean(GetField(fields.RemuneracaoUmTerco_Fer, "RemuneracaoUmTerco_Fer"))
		End Get
		Set
			SetBoolean(GetField(fields.RemuneracaoUmTerco_Fer, "RemuneracaoUmTerco_Fer"), value)
		End Set
	End Property

	Public Overridable Property BaseBrutaIRRF_Fer As Double
		Get
			Return GetDouble(GetField(fields.BaseBrutaIRRF_Fer, "BaseBrutaIRRF_Fer"))
		End Get
		Set
			SetDouble(GetField(fields.BaseBrutaIRRF_Fer, "BaseBrutaIRRF_Fer"), value)
		End Set
	End Property

	Public Overridable Property VlrDedIRRFPensao_Fer As Double
		Get
			Return GetDouble(GetField(fields.VlrDedIRRFPensao_Fer, "VlrDedIRRFPensao_Fer"))
		End Get
		Set
			SetDouble(GetField(fields.VlrDedIRRFPensao_Fer, "VlrDedIRRFPensao_Fer"), value)
		End Set
	End Property

	Public Overridable Property VlrDedIRRFDependente_Fer As Double
		Get
			Return GetDouble(GetField(fields.VlrDedIRRFDependente_Fer, "VlrDedIRRFDependente_Fer"))
		End Get
		Set
			SetDouble(GetField(fields.VlrDedIRRFDependente_Fer, "VlrDedIRRFDependente_Fer"), value)
		End Set
	End Property

	''' <summary>
	''' Also a Byte column, so the 0 to 255 range applies here too.
	''' </summary>
	Public Overridable Property IndicaCalculoIRRF_Fer As Byte
		Get
			Return GetByte(GetField(fields.IndicaCalculoIRRF_Fer, "IndicaCalculoIRRF_Fer"))
		End Get
		Set
			SetByte(GetField(fields.IndicaCalculoIRRF_Fer, "IndicaCalculoIRRF_Fer"), value)
		End Set
	End Property

	Public Overridable Property DataPrevistaPgto_Fer As DateTime
		Get
			Return GetDateTime(GetField(fields.DataPrevistaPgto_Fer, "DataPrevistaPgto_Fer"))
		End Get
		Set
			SetDateTime(GetField(fields.DataPrevistaPgto_Fer, "DataPrevistaPgto_Fer"), value)
		End Set
	End Property


	''' <summary>
	''' The first of the string-view properties; every s_ property below follows the same get and
	''' set pattern for its own column and type.
	''' </summary>
	Public Overridable Property s_Empresa_Fer As String
		Get
			' The null test uses only the column name string, while the read below also uses the
			' fields entry, so both must name the same column.
			If IsColumnNull("Empresa_Fer") Then Return String.Empty
			' For a non-null column, the short value is turned into text by GetShortAsString.
			Return GetShortAsString(GetField(fields.Empresa_Fer, "Empresa_Fer"))
		End Get
		Set
			' VB's = treats Nothing as equal to String.Empty, so assigning Nothing also nulls the
			' column, while text such as a single space is not empty and goes to the conversion
			' branch.
			If String.Empty = value Then
				SetColumnNull("Empresa_Fer")
			Else
				' The converted value is assigned through the Overridable typed property, so any
				' override of Empresa_Fer in a derived class runs here too. If SetShortAsString
				' cannot convert the text, nothing is assigned past this point.
				Empresa_Fer = SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_Fer As String
		Get
			If IsColumnNull("Obra_Fer") Then Return String.Empty
			' For a string column, an empty value cannot be stored as such: writing "" makes the
			' column null, and reading null gives "" back, so the two cases look the same through
			' this property.
			Return GetStringAsString(GetField(fields.Obra_Fer, "Obra_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("Obra_Fer")
			Else
				' A non-empty value passes through SetStringAsString before it reaches the typed
				' Obra_Fer property.
				Obra_Fer = SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicio_Fer As String
		Get
			If IsColumnNull("DataInicio_Fer") Then Return String.Empty
			' Dates come back as text produced by GetDateTimeAsString. Code that parses this
			' string should rely on the format that helper produces, which SetDateTimeAsString is
			' expected to accept on the way back in.
			Return GetDateTimeAsString(GetField(fields.DataInicio_Fer, "DataInicio_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataInicio_Fer")
			Else
				' Round trip example: assigning "" nulls DataInicio_Fer, and the next read returns
				' "". Assigning a date string converts it and stores it through DataInicio_Fer.
				DataInicio_Fer = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataTermino_Fer As String
		Get
			If IsColumnNull("DataTermino_Fer") Then Return String.Empty
			' Same null-to-empty rule as s_DataInicio_Fer, applied to the DataTermino_Fer column.
			Return GetDateTimeAsString(GetField(fields.DataTermino_Fer, "DataTermino_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataTermino_Fer")
			Else
				DataTermino_Fer = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_Fer As String
		Get
			If IsColumnNull("Valor_Fer") Then Return String.Empty
			' Double columns are shown as text by GetDoubleAsString; the same pattern repeats for
			' each money, percentage and count column down to s_ValFerDobro_Fer.
			Return GetDoubleAsString(GetField(fields.Valor_Fer, "Valor_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("Valor_Fer")
			Else
				' SetDoubleAsString converts the text to a Double before it is stored through
				' Valor_Fer.
				Valor_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValAbono_Fer As String
		Get
			If IsColumnNull("ValAbono_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValAbono_Fer, "ValAbono_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValAbono_Fer")
			Else
				ValAbono_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValAbonoParc_Fer As String
		Get
			If IsColumnNull("ValAbonoParc_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValAbonoParc_Fer, "ValAbonoParc_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValAbonoParc_Fer")
			Else
				' Clearing through this property stores null, not zero. A caller that needs 0 must
				' assign "0" or set ValAbonoParc_Fer directly.
				ValAbonoParc_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValIrrf_Fer As String
		Get
			If IsColumnNull("ValIrrf_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValIrrf_Fer, "ValIrrf_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValIrrf_Fer")
			Else
				ValIrrf_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValInss_Fer As String
		Get
			If IsColumnNull("ValInss_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValInss_Fer, "ValInss_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValInss_Fer")
			Else
				ValInss_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValAdiantamento_Fer As String
		Get
			If IsColumnNull("ValAdiantamento_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValAdiantamento_Fer, "ValAdiantamento_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValAdiantamento_Fer")
			Else
				ValAdiantamento_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValAdiantDecTer_Fer As String
		Get
			If IsColumnNull("ValAdiantDecTer_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValAdiantDecTer_Fer, "ValAdiantDecTer_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValAdiantDecTer_Fer")
			Else
				ValAdiantDecTer_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValAdicional_Fer As String
		Get
			If IsColumnNull("ValAdicional_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValAdicional_Fer, "ValAdicional_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValAdicional_Fer")
			Else
				ValAdicional_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValSalBase_Fer As String
		Get
			If IsColumnNull("ValSalBase_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValSalBase_Fer, "ValSalBase_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValSalBase_Fer")
			Else
				ValSalBase_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcIrrf_Fer As String
		Get
			If IsColumnNull("PorcIrrf_Fer") Then Return String.Empty
			' The percentage is kept as a Double, and the text form comes only from
			' GetDoubleAsString, with no scaling done in this property.
			Return GetDoubleAsString(GetField(fields.PorcIrrf_Fer, "PorcIrrf_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("PorcIrrf_Fer")
			Else
				PorcIrrf_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcInss_Fer As String
		Get
			If IsColumnNull("PorcInss_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.PorcInss_Fer, "PorcInss_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("PorcInss_Fer")
			Else
				PorcInss_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeDias_Fer As String
		Get
			If IsColumnNull("QtdeDias_Fer") Then Return String.Empty
			' Day counts here are Double, not integers, so fractional values read back as
			' fractional text.
			Return GetDoubleAsString(GetField(fields.QtdeDias_Fer, "QtdeDias_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("QtdeDias_Fer")
			Else
				QtdeDias_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeFaltas_Fer As String
		Get
			If IsColumnNull("QtdeFaltas_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.QtdeFaltas_Fer, "QtdeFaltas_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("QtdeFaltas_Fer")
			Else
				QtdeFaltas_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_FeriasDefinit_Fer As String
		Get
			If IsColumnNull("FeriasDefinit_Fer") Then Return String.Empty
			' The Boolean column is shown as text through GetBooleanAsString. An empty string here
			' means null, which is a third state beside the two values the typed property holds.
			Return GetBooleanAsString(GetField(fields.FeriasDefinit_Fer, "FeriasDefinit_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("FeriasDefinit_Fer")
			Else
				' SetBooleanAsString must recognise the text that GetBooleanAsString produces, or
				' a value read from this property could not be written back.
				FeriasDefinit_Fer = SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValTotalDesc_Fer As String
		Get
			If IsColumnNull("ValTotalDesc_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValTotalDesc_Fer, "ValTotalDesc_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValTotalDesc_Fer")
			Else
				' Same Double string pattern as the other value columns: null reads as "", and ""
				' writes null.
				ValTotalDesc_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValAssiduidade_Fer As String
		Get
			If IsColumnNull("ValAssiduidade_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValAssiduidade_Fer, "ValAssiduidade_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValAssiduidade_Fer")
			Else
				ValAssiduidade_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValFerDobro_Fer As String
		Get
			If IsColumnNull("ValFerDobro_Fer") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValFerDobro_Fer, "ValFerDobro_Fer"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValFerDobro_Fer")
			Else
				' This is the last string-view property; adding a column means copying this
				' pattern with matching column names in IsColumnNull, SetColumnNull and GetField.
				ValFerDobro_Fer = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

End Class
