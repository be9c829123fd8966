' Exposes the columns of a receivables row held by the SqlClientEntity base as typed properties,
' as one part of the partial class _ContasReceber. Each plain property passes a member of fields
' and the column's name to GetField, then hands the result to a type-specific helper such as
' GetDouble or SetShort. Each s_ property offers a column as text instead. A database null reads
' as an empty string, an empty string written clears the column, and any other text is converted
' and stored by assigning the matching typed property, so an override of that property also runs
' on string writes.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ContasReceber
	Inherits SqlClientEntity

	''' <summary>
	''' The column is read and written as Double, so fractional amounts pass through unchanged. This
	''' getter makes no null check of its own, so a null column is handled only as GetDouble handles
	''' it.
	''' </summary>
	Public Overridable Property ValDescontoCusta_prc() As Double
		Get
			Return GetDouble(GetField(fields.ValDescontoCusta_prc, "ValDescontoCusta_prc"))
		End Get
		Set(ByVal Value As Double)
			SetDouble(GetField(fields.ValDescontoCusta_prc, "ValDescontoCusta_prc"), Value)
		End Set
	End Property

	''' <summary>
	''' Text passes straight to GetString and SetString. This setter does not test for an empty
	''' string itself, unlike the s_ properties below, which map empty text to a null column.
	''' </summary>
	Public Overridable Property CapDescontoCusta_prc() As String
		Get
			Return GetString(GetField(fields.CapDescontoCusta_prc, "CapDescontoCusta_prc"))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(fields.CapDescontoCusta_prc, "CapDescontoCusta_prc"), Value)
		End Set
	End Property

	Public Overridable Property ValDescontoImposto_prc() As Double
		Get
			Return GetDouble(GetField(fields.ValDescontoImposto_prc, "ValDescontoImposto_prc"))
		End Get
		Set(ByVal Value As Double)
			SetDouble(GetField(fields.ValDescontoImposto_prc, "ValDescontoImposto_prc"), Value)
		End Set
	End Property

	''' <summary>
	''' The value must fit the Short range of -32768 to 32767. A caller converting 40000 with CShort
	''' gets an OverflowException before this setter is reached.
	''' </summary>
	Public Overridable Property TotParcGrupo_prc() As Short
		Get
			Return GetShort(GetField(fields.TotParcGrupo_prc, "TotParcGrupo_prc"))
		End Get
		Set(ByVal Value As Short)
			SetShort(GetField(fields.TotParcGrupo_prc, "TotParcGrupo_prc"), Value)
		End Set
	End Property

	''' <summary>
	''' In VB, assigning Nothing to a Date gives the type's default value, not a null. Clearing a
	''' date column therefore takes SetColumnNull, which the s_ date properties below call when
	''' given empty text.
	''' </summary>
	Public Overridable Property DataCad_Prc() As Date
		Get
			Return GetDateTime(GetField(fields.DataCad_Prc, "DataCad_Prc"))
		End Get
		Set(ByVal Value As Date)
			SetDateTime(GetField(fields.DataCad_Prc, "DataCad_Prc"), Value)
		End Set
	End Property

	''' <summary>
	''' The value is a Byte, so only 0 to 255 can be stored through this property. Converting 256
	''' with CByte fails with an OverflowException before the setter runs.
	''' </summary>
	Public Overridable Property DtJurosComJuros_Prc() As Byte
		Get
			Return GetByte(GetField(fields.DtJurosComJuros_Prc, "DtJurosComJuros_Prc"))
		End Get
		Set(ByVal Value As Byte)
			SetByte(GetField(fields.DtJurosComJuros_Prc, "DtJurosComJuros_Prc"), Value)
		End Set
	End Property

	Public Overridable Property Obs_Prc() As String
		Get
			Return GetString(GetField(fields.Obs_Prc, "Obs_Prc"))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(fields.Obs_Prc, "Obs_Prc"), Value)
		End Set
	End Property

	Public Overridable Property DataIniPeriodoAluguel_prc() As Date
		Get
			Return GetDateTime(GetField(fields.DataIniPeriodoAluguel_prc, "DataIniPeriodoAluguel_prc"))
		End Get
		Set(ByVal Value As Date)
			SetDateTime(GetField(fields.DataIniPeriodoAluguel_prc, "DataIniPeriodoAluguel_prc"), Value)
		End Set
	End Property

	Public Overridable Property CapRepasse_Prc() As String
		Get
			Return GetString(GetField(fields.CapRepasse_Prc, "CapRepasse_Prc"))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(fields.CapRepasse_Prc, "CapRepasse_Prc"), Value)
		End Set
	End Property

	Public Overridable Property NumeroBanco_prc() As Short
		Get
			Return GetShort(GetField(fields.NumeroBanco_prc, "NumeroBanco_prc"))
		End Get
		Set(ByVal Value As Short)
			SetShort(GetField(fields.NumeroBanco_prc, "NumeroBanco_prc"), Value)
		End Set
	End Property

	Public Overridable Property ContaBanco_prc() As String
		Get
			Return GetString(GetField(fields.ContaBanco_prc, "ContaBanco_prc"))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(fields.ContaBanco_prc, "ContaBanco_prc"), Value)
		End Set
	End Property

	''' <summary>
	''' The value must fit the Integer range of -2147483648 to 2147483647.
	''' </summary>
	Public Overridable Property NumPcb_prc() As Integer
		Get
			Return GetInteger(GetField(fields.NumPcb_prc, "NumPcb_prc"))
		End Get
		Set(ByVal Value As Integer)
			SetInteger(GetField(fields.NumPcb_prc, "NumPcb_prc"), Value)
		End Set
	End Property

	Public Overridable Property DataSegJuros_prc() As Date
		Get
			Return GetDateTime(GetField(fields.DataSegJuros_prc, "DataSegJuros_prc"))
		End Get
		Set(ByVal Value As Date)
			SetDateTime(GetField(fields.DataSegJuros_prc, "DataSegJuros_prc"), Value)
		End Set
	End Property

	Public Overridable Property PorcSegJuros_prc() As Double
		Get
			Return GetDouble(GetField(fields.PorcSegJuros_prc, "PorcSegJuros_prc"))
		End Get
		Set(ByVal Value As Double)
			SetDouble(GetField(fields.PorcSegJuros_prc, "PorcSegJuros_prc"), Value)
		End Set
	End Property

	Public Overridable Property CarenciaAtraso_prc() As Short
		Get
			Return GetShort(GetField(fields.CarenciaAtraso_prc, "CarenciaAtraso_prc"))
		End Get
		Set(ByVal Value As Short)
			SetShort(GetField(fields.CarenciaAtraso_prc, "CarenciaAtraso_prc"), Value)
		End Set
	End Property

	Public Overridable Property CarenciaAtrasoCorrecao_prc() As Short
		Get
			Return GetShort(GetField(fields.CarenciaAtrasoCorrecao_prc, "CarenciaAtrasoCorrecao_prc"))
		End Get
		Set(ByVal Value As Short)
			SetShort(GetField(fields.CarenciaAtrasoCorrecao_prc, "CarenciaAtrasoCorrecao_prc"), Value)
		End Set
	End Property

	''' <summary>
	''' This value is a Short, not a Boolean, so any Short value from -32768 to 32767 can be stored
	''' and is passed on unchanged.
	''' </summary>
	Public Overridable Property CobrarJurosProRata_prc() As Short
		Get
			Return GetShort(GetField(fields.CobrarJurosProRata_prc, "CobrarJurosProRata_prc"))
		End Get
		Set(ByVal Value As Short)
			SetShort(GetField(fields.CobrarJurosProRata_prc, "CobrarJurosProRata_prc"), Value)
		End Set
	End Property

	Public Overridable Property TipoSeguro_prc() As Byte
		Get
			Return GetByte(GetField(fields.TipoSeguro_prc, "TipoSeguro_prc"))
		End Get
		Set(ByVal Value As Byte)
			SetByte(GetField(fields.TipoSeguro_prc, "TipoSeguro_prc"), Value)
		End Set
	End Property

	''' <summary>
	''' A Boolean has only True and False, so this property cannot report a null column as a third
	''' state. Any null handling rests on GetBoolean.
	''' </summary>
	Public Overridable Property CobrarJurosProRataPrimeiroMes_prc() As Boolean
		Get
			Return GetBoolean(GetField(fields.CobrarJurosProRataPrimeiroMes_prc, "CobrarJurosProRataPrimeiroMes_prc"))
		End Get
		Set(ByVal Value As Boolean)
			SetBoolean(GetField(fields.CobrarJurosProRataPrimeiroMes_prc, "CobrarJurosProRataPrimeiroMes_prc"), Value)
		End Set
	End Property

	Public Overridable Property CapDescontoCondicional_prc() As String
		Get
			Return GetString(GetField(fields.CapDescontoCondicional_prc, "CapDescontoCondicional_prc"))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(fields.CapDescontoCondicional_prc, "CapDescontoCondicional_prc"), Value)
		End Set
	End Property

	Public Overridable Property NumMdrPreferencial_prc() As Integer
		Get
			Return GetInteger(GetField(fields.NumMdrPreferencial_prc, "NumMdrPreferencial_prc"))
		End Get
		Set(ByVal Value As Integer)
			SetInteger(GetField(fields.NumMdrPreferencial_prc, "NumMdrPreferencial_prc"), Value)
		End Set
	End Property

	''' <summary>
	''' On read, IsColumnNull is checked by column name first, so a null column returns an empty
	''' string and GetIntegerAsString is never reached. On write, empty text calls SetColumnNull.
	''' Text such as "12" goes through SetIntegerAsString, and the result is assigned to
	''' NumParc_Prc, which stores it through its own setter.
	''' </summary>
	Public Overridable Property s_NumParc_Prc() As String
		Get
			If IsColumnNull("NumParc_Prc") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumParc_Prc, "NumParc_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's string = treats Nothing as equal to String.Empty, so writing Nothing also
			' clears the column. A single space is not empty and is passed on for conversion.
			If String.Empty = Value Then
				SetColumnNull("NumParc_Prc")
			Else
				' Assigning the typed property, rather than calling SetInteger directly, keeps any
				' override of NumParc_Prc in the write path.
				NumParc_Prc = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For a string column the round trip is text to text, through GetStringAsString and
	''' SetStringAsString. Empty text and null are treated as one value here: writing "" stores a
	''' null, and a null reads back as "".
	''' </summary>
	Public Overridable Property s_Tipo_Prc() As String
		Get
			If IsColumnNull("Tipo_Prc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.Tipo_Prc, "Tipo_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Tipo_Prc")
			Else
				Tipo_Prc = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This follows the same null-to-empty mapping as s_NumParc_Prc. Non-empty text ends up in
	''' NumParcGer_Prc as an Integer.
	''' </summary>
	Public Overridable Property s_NumParcGer_Prc() As String
		Get
			If IsColumnNull("NumParcGer_Prc") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumParcGer_Prc, "NumParcGer_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("NumParcGer_Prc")
			Else
				NumParcGer_Prc = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The column is a Short. Non-empty text is converted by SetShortAsString, and the result must
	''' fit the Short range of Empresa_prc.
	''' </summary>
	Public Overridable Property s_Empresa_prc() As String
		Get
			If IsColumnNull("Empresa_prc") Then
				Return String.Empty
			Else
				Return GetShortAsString(GetField(fields.Empresa_prc, "Empresa_prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Empresa_prc")
			Else
				Empresa_prc = SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' A null Obra_Prc and an empty one look the same through this property, since both read as
	''' String.Empty.
	''' </summary>
	Public Overridable Property s_Obra_Prc() As String
		Get
			If IsColumnNull("Obra_Prc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.Obra_Prc, "Obra_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Obra_Prc")
			Else
				Obra_Prc = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text is converted by SetIntegerAsString and stored through NumVend_prc.
	''' </summary>
	Public Overridable Property s_NumVend_prc() As String
		Get
			If IsColumnNull("NumVend_prc") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumVend_prc, "NumVend_prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("NumVend_prc")
			Else
				NumVend_prc = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Through this text form, Data_Prc can be cleared, because a Date value cannot express null.
	''' The text format on both sides is whatever GetDateTimeAsString and SetDateTimeAsString
	''' produce and accept.
	''' </summary>
	Public Overridable Property s_Data_Prc() As String
		Get
			If IsColumnNull("Data_Prc") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(fields.Data_Prc, "Data_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Data_Prc")
			Else
				Data_Prc = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' A null Valor_Prc reads as an empty string rather than as the text GetDoubleAsString makes
	''' for 0. This lets callers tell a missing value from a zero amount.
	''' </summary>
	Public Overridable Property s_Valor_Prc() As String
		Get
			If IsColumnNull("Valor_Prc") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.Valor_Prc, "Valor_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Valor_Prc")
			Else
				Valor_Prc = SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text goes through SetByteAsString, and the stored value is limited to 0 to 255 by
	''' the Byte type of Status_Prc.
	''' </summary>
	Public Overridable Property s_Status_Prc() As String
		Get
			If IsColumnNull("Status_Prc") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.Status_Prc, "Status_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Status_Prc")
			Else
				Status_Prc = SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is another Byte column. The null check happens before GetByteAsString, so the converter
	''' never sees a null column.
	''' </summary>
	Public Overridable Property s_EmBanco_Prc() As String
		Get
			If IsColumnNull("EmBanco_Prc") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.EmBanco_Prc, "EmBanco_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("EmBanco_Prc")
			Else
				EmBanco_Prc = SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Origem_Prc is an Integer column. Writing "" clears it rather than storing 0.
	''' </summary>
	Public Overridable Property s_Origem_Prc() As String
		Get
			If IsColumnNull("Origem_Prc") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.Origem_Prc, "Origem_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Origem_Prc")
			Else
				Origem_Prc = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Cliente_Prc is an Integer column. Writing "" or Nothing clears it rather than storing 0.
	''' </summary>
	Public Overridable Property s_Cliente_Prc() As String
		Get
			If IsColumnNull("Cliente_Prc") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.Cliente_Prc, "Cliente_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Cliente_Prc")
			Else
				Cliente_Prc = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This date column can be emptied only through SetColumnNull. Here that happens for empty or
	''' Nothing text.
	''' </summary>
	Public Overridable Property s_DataPror_Prc() As String
		Get
			If IsColumnNull("DataPror_Prc") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(fields.DataPror_Prc, "DataPror_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("DataPror_Prc")
			Else
				DataPror_Prc = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text is parsed to a Double by SetDoubleAsString before JurosParc_Prc stores it.
	''' </summary>
	Public Overridable Property s_JurosParc_Prc() As String
		Get
			If IsColumnNull("JurosParc_Prc") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.JurosParc_Prc, "JurosParc_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("JurosParc_Prc")
			Else
				JurosParc_Prc = SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is a string column. A value of "" cannot be stored through this property, because empty
	''' text always becomes a null.
	''' </summary>
	Public Overridable Property s_ComoParc_Prc() As String
		Get
			If IsColumnNull("ComoParc_Prc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.ComoParc_Prc, "ComoParc_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("ComoParc_Prc")
			Else
				ComoParc_Prc = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' IdxReaj_Prc follows the same text round trip as s_Tipo_Prc, with empty text and null treated
	''' as one value.
	''' </summary>
	Public Overridable Property s_IdxReaj_Prc() As String
		Get
			If IsColumnNull("IdxReaj_Prc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.IdxReaj_Prc, "IdxReaj_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("IdxReaj_Prc")
			Else
				IdxReaj_Prc = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' AmortParc_Prc is a Byte column. Its text is limited to values from 0 to 255 once converted.
	''' </summary>
	Public Overridable Property s_AmortParc_Prc() As String
		Get
			If IsColumnNull("AmortParc_Prc") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.AmortParc_Prc, "AmortParc_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("AmortParc_Prc")
			Else
				AmortParc_Prc = SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' BegEndParc_Prc is also a Byte column, written through SetByteAsString and the typed
	''' property.
	''' </summary>
	Public Overridable Property s_BegEndParc_Prc() As String
		Get
			If IsColumnNull("BegEndParc_Prc") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.BegEndParc_Prc, "BegEndParc_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("BegEndParc_Prc")
			Else
				BegEndParc_Prc = SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Empty text clears the date. Other text is converted by SetDateTimeAsString and then assigned
	''' to DtIdxParc_Prc.
	''' </summary>
	Public Overridable Property s_DtIdxParc_Prc() As String
		Get
			If IsColumnNull("DtIdxParc_Prc") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(fields.DtIdxParc_Prc, "DtIdxParc_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("DtIdxParc_Prc")
			Else
				DtIdxParc_Prc = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The date text is read through GetDateTimeAsString only when the column is not null.
	''' </summary>
	Public Overridable Property s_DtJurParc_Prc() As String
		Get
			If IsColumnNull("DtJurParc_Prc") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(fields.DtJurParc_Prc, "DtJurParc_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("DtJurParc_Prc")
			Else
				DtJurParc_Prc = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Cap_Prc is a string column. As with the other string columns, null reads as "" and "" writes
	''' a null.
	''' </summary>
	Public Overridable Property s_Cap_Prc() As String
		Get
			If IsColumnNull("Cap_Prc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.Cap_Prc, "Cap_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Cap_Prc")
			Else
				Cap_Prc = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' TotParc_Prc is a Short column. For example, "24" is stored as 24, while "" clears the column
	''' instead of storing 0.
	''' </summary>
	Public Overridable Property s_TotParc_Prc() As String
		Get
			If IsColumnNull("TotParc_Prc") Then
				Return String.Empty
			Else
				Return GetShortAsString(GetField(fields.TotParc_Prc, "TotParc_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("TotParc_Prc")
			Else
				TotParc_Prc = SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' DtParc_Prc is a date column. Writing "" clears it, and a null reads as "".
	''' </summary>
	Public Overridable Property s_DtParc_Prc() As String
		Get
			If IsColumnNull("DtParc_Prc") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(fields.DtParc_Prc, "DtParc_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("DtParc_Prc")
			Else
				DtParc_Prc = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' ValorResiduo_Prc is a Double column. A null reads as "" so it stays distinct from 0, and ""
	''' written sets the column back to null.
	''' </summary>
	Public Overridable Property s_ValorResiduo_Prc() As String
		Get
			If IsColumnNull("ValorResiduo_Prc") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValorResiduo_Prc, "ValorResiduo_Prc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("ValorResiduo_Prc")
			Else
				ValorResiduo_Prc = SetDoubleAsString(Value)
			End If
		End Set
	End Property

End Class
