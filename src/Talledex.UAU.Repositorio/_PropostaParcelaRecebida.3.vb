' Exposes columns of a received-installment proposal row as text properties, so callers can read
' and write every value as a String whatever its stored type. Each property follows the same path.
' The getter checks whether the column is null, fetches the raw value through GetField using the
' matching entry in fields, and formats it with a type-specific Get...AsString helper. The setter
' treats an empty string as a request to null the column; otherwise it parses the text with the
' matching Set...AsString helper and assigns it to the typed property of the same name. Null and
' empty string therefore map onto each other in both directions.
Imports Talledex.UAU.DAL

Partial MustInherit Class _PropostaParcelaRecebida
	Inherits SqlClientEntity

	#Region " Private Fields and MyFields Class "

	#Region " VlAcresConf_ppr "
	''' <summary>
	''' Acrescimo Confirmado
	''' </summary>
	Public Overridable Property [s_VlAcresConf_ppr]() As String
		Get
			' The null test runs first, so GetField and GetDoubleAsString are only reached when
			' the column holds a value, and a null column reads as "".
			If IsColumnNull("VlAcresConf_ppr") Then Return String.Empty
			' The value is fetched with both the typed key fields.VlAcresConf_ppr and the literal
			' column name, then turned into text by GetDoubleAsString. If the column is renamed,
			' both arguments must change together, along with the literals in IsColumnNull and
			' SetColumnNull.
			Return GetDoubleAsString(GetField(fields.VlAcresConf_ppr, "VlAcresConf_ppr"))
		End Get
		Set(ByVal Value As String)
			' VB's string = operator treats Nothing as equal to "", so assigning Nothing also
			' takes this branch and nulls the column. A string of spaces is not empty and is
			' passed on to the parser instead.
			If String.Empty = Value Then
				' Clearing the column this way mirrors the getter: after s_VlAcresConf_ppr = "",
				' the next read returns "" straight from the IsColumnNull check.
				SetColumnNull("VlAcresConf_ppr")
			Else
			    ' The parsed value is written through the typed VlAcresConf_ppr property rather
			    ' than straight into storage, so any logic in that property's setter also applies
			    ' to text assignments.
			    Me.VlAcresConf_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " VlAcres_ppr "
	''' <summary>
	''' Acrescimo
	''' </summary>
	Public Overridable Property [s_VlAcres_ppr]() As String
		Get
			If IsColumnNull("VlAcres_ppr") Then Return String.Empty
			' This value lives in its own column, apart from VlAcresConf_ppr. Reading or writing
			' one of this Conf/non-Conf pair never touches the other.
			Return GetDoubleAsString(GetField(fields.VlAcres_ppr, "VlAcres_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("VlAcres_ppr")
			Else
			    ' Non-empty text goes through the same double conversion as the confirmed column,
			    ' so both accept text in the same form.
			    Me.VlAcres_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " Status_ppr "
	''' <summary>
	''' Para Campo de Status
	''' </summary>
	Public Overridable Property [s_Status_ppr]() As String
		Get
			' Status_ppr is stored as a byte, so a null status and an empty string are
			' indistinguishable to callers of this property.
			If IsColumnNull("Status_ppr") Then Return String.Empty
			' GetByteAsString turns the stored byte into text. For example, a stored status of 3
			' comes back as its text form, and a null status never reaches this line.
			Return GetByteAsString(GetField(fields.Status_ppr, "Status_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Status_ppr")
			Else
			    ' SetByteAsString must turn the text into a byte-sized value before it is assigned
			    ' to Status_ppr.
			    Me.Status_ppr = SetByteAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " UserDesc_ppr "
	''' <summary>
	''' Para gravar o nome do usuário que desbloqueou uma proposta com possíveis irregularidades
	''' </summary>
	Public Overridable Property [s_UserDesc_ppr]() As String
		Get
			If IsColumnNull("UserDesc_ppr") Then Return String.Empty
			' For text columns, GetStringAsString is applied even though the value is already
			' text, which keeps the same fetch-then-convert pattern used by the numeric columns.
			Return GetStringAsString(GetField(fields.UserDesc_ppr, "UserDesc_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("UserDesc_ppr")
			Else
			    ' Because "" is taken by the null branch above, an empty user name can never be
			    ' stored as a value; it always becomes a database null.
			    Me.UserDesc_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " EParte_ppr "
	''' <summary>
	''' Seguradora
	''' </summary>
	Public Overridable Property [s_EParte_ppr]() As String
		Get
			If IsColumnNull("EParte_ppr") Then Return String.Empty
			' Same byte path as Status_ppr, read from the EParte_ppr column.
			Return GetByteAsString(GetField(fields.EParte_ppr, "EParte_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("EParte_ppr")
			Else
			    Me.EParte_ppr = SetByteAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " Cap_ppr "
	''' <summary>
	''' CAP
	''' </summary>
	Public Overridable Property [s_Cap_ppr]() As String
		Get
			If IsColumnNull("Cap_ppr") Then Return String.Empty
			' Cap_ppr is a text column. As with UserDesc_ppr, reading a null returns "" and
			' writing "" stores a null.
			Return GetStringAsString(GetField(fields.Cap_ppr, "Cap_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Cap_ppr")
			Else
			    ' Non-empty text is handed to SetStringAsString and then to the typed Cap_ppr
			    ' property, so a value such as "A1" round-trips through get and set unchanged in
			    ' type.
			    Me.Cap_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " ValorResiduo_ppr "
	''' <summary>
	''' Valor Residual
	''' </summary>
	Public Overridable Property [s_ValorResiduo_ppr]() As String
		Get
			If IsColumnNull("ValorResiduo_ppr") Then Return String.Empty
			' The residual value is read as a double. Callers receive its text form and must parse
			' it themselves if they need arithmetic.
			Return GetDoubleAsString(GetField(fields.ValorResiduo_ppr, "ValorResiduo_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("ValorResiduo_ppr")
			Else
			    Me.ValorResiduo_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " DtCalReaj_ppr "
	''' <summary>
	''' Data de Calculo Aplicado Reajustar
	''' </summary>
	Public Overridable Property [s_DtCalReaj_ppr]() As String
		Get
			If IsColumnNull("DtCalReaj_ppr") Then Return String.Empty
			' Date columns use GetDateTimeAsString, so the text form of a date comes from that
			' helper, not from the caller's culture settings at this point.
			Return GetDateTimeAsString(GetField(fields.DtCalReaj_ppr, "DtCalReaj_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("DtCalReaj_ppr")
			Else
			    ' Text assigned here must be something SetDateTimeAsString can convert to a date
			    ' before it reaches the typed DtCalReaj_ppr property; only an empty string
			    ' bypasses the conversion.
			    Me.DtCalReaj_ppr = SetDateTimeAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " VlrDescAdiant_ppr "
	''' <summary>
	''' Vlr de Desconto de Antecipação
	''' </summary>
	Public Overridable Property [s_VlrDescAdiant_ppr]() As String
		Get
			If IsColumnNull("VlrDescAdiant_ppr") Then Return String.Empty
			' Double column read with the same null-first guard.
			Return GetDoubleAsString(GetField(fields.VlrDescAdiant_ppr, "VlrDescAdiant_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("VlrDescAdiant_ppr")
			Else
			    Me.VlrDescAdiant_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " VlCorrecaoAtrConf_ppr "
	''' <summary>
	''' Correcao Atr
	''' </summary>
	Public Overridable Property [s_VlCorrecaoAtrConf_ppr]() As String
		Get
			If IsColumnNull("VlCorrecaoAtrConf_ppr") Then Return String.Empty
			' The confirmed correction value is a separate column from VlCorrecaoAtr_ppr below,
			' even though the two share a summary text.
			Return GetDoubleAsString(GetField(fields.VlCorrecaoAtrConf_ppr, "VlCorrecaoAtrConf_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("VlCorrecaoAtrConf_ppr")
			Else
			    Me.VlCorrecaoAtrConf_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " VlCorrecaoAtr_ppr "
	''' <summary>
	''' Correcao Atr
	''' </summary>
	Public Overridable Property [s_VlCorrecaoAtr_ppr]() As String
		Get
			If IsColumnNull("VlCorrecaoAtr_ppr") Then Return String.Empty
			' Unconfirmed counterpart of VlCorrecaoAtrConf_ppr, read from its own column through
			' fields.VlCorrecaoAtr_ppr.
			Return GetDoubleAsString(GetField(fields.VlCorrecaoAtr_ppr, "VlCorrecaoAtr_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("VlCorrecaoAtr_ppr")
			Else
			    Me.VlCorrecaoAtr_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " CapCorrecaoAtr_ppr "
	''' <summary>
	''' CAP Correcao Atr
	''' </summary>
	Public Overridable Property [s_CapCorrecaoAtr_ppr]() As String
		Get
			If IsColumnNull("CapCorrecaoAtr_ppr") Then Return String.Empty
			' Each Cap... column here is a separate text column with its own key in fields; they
			' share only the access pattern.
			Return GetStringAsString(GetField(fields.CapCorrecaoAtr_ppr, "CapCorrecaoAtr_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CapCorrecaoAtr_ppr")
			Else
			    Me.CapCorrecaoAtr_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " CapJuros_ppr "
	''' <summary>
	''' CAP de Juros
	''' </summary>
	Public Overridable Property [s_CapJuros_ppr]() As String
		Get
			If IsColumnNull("CapJuros_ppr") Then Return String.Empty
			' Text column. A null reads as "", matching how the other Cap columns report absence.
			Return GetStringAsString(GetField(fields.CapJuros_ppr, "CapJuros_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CapJuros_ppr")
			Else
			    Me.CapJuros_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " CapCorrecao_ppr "
	''' <summary>
	''' CAP de Correcao
	''' </summary>
	Public Overridable Property [s_CapCorrecao_ppr]() As String
		Get
			If IsColumnNull("CapCorrecao_ppr") Then Return String.Empty
			Return GetStringAsString(GetField(fields.CapCorrecao_ppr, "CapCorrecao_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CapCorrecao_ppr")
			Else
			    Me.CapCorrecao_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " CapMulta_ppr "
	''' <summary>
	''' CAP de Multa
	''' </summary>
	Public Overridable Property [s_CapMulta_ppr]() As String
		Get
			If IsColumnNull("CapMulta_ppr") Then Return String.Empty
			Return GetStringAsString(GetField(fields.CapMulta_ppr, "CapMulta_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CapMulta_ppr")
			Else
			    Me.CapMulta_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " CapJurosAtr_ppr "
	''' <summary>
	''' CAP de Juros de Atraso
	''' </summary>
	Public Overridable Property [s_CapJurosAtr_ppr]() As String
		Get
			If IsColumnNull("CapJurosAtr_ppr") Then Return String.Empty
			Return GetStringAsString(GetField(fields.CapJurosAtr_ppr, "CapJurosAtr_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CapJurosAtr_ppr")
			Else
			    Me.CapJurosAtr_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " CapAcrescimo_ppr "
	''' <summary>
	''' CAP de Acrescimo
	''' </summary>
	Public Overridable Property [s_CapAcrescimo_ppr]() As String
		Get
			If IsColumnNull("CapAcrescimo_ppr") Then Return String.Empty
			Return GetStringAsString(GetField(fields.CapAcrescimo_ppr, "CapAcrescimo_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CapAcrescimo_ppr")
			Else
			    Me.CapAcrescimo_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " CapDesconto_ppr "
	''' <summary>
	''' CAP de Desconto
	''' </summary>
	Public Overridable Property [s_CapDesconto_ppr]() As String
		Get
			If IsColumnNull("CapDesconto_ppr") Then Return String.Empty
			Return GetStringAsString(GetField(fields.CapDesconto_ppr, "CapDesconto_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CapDesconto_ppr")
			Else
			    Me.CapDesconto_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " Anexos_ppr "
	''' <summary>
	''' Quantidade de Anexos
	''' </summary>
	Public Overridable Property [s_Anexos_ppr]() As String
		Get
			If IsColumnNull("Anexos_ppr") Then Return String.Empty
			' The attachment count is kept as a byte, so only counts that fit a byte can be
			' stored. Getting an empty string means no count has been recorded, not zero; a stored
			' 0 comes back as the text for zero.
			Return GetByteAsString(GetField(fields.Anexos_ppr, "Anexos_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Anexos_ppr")
			Else
			    Me.Anexos_ppr = SetByteAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " CapDescontoAntec_ppr "
	''' <summary>
	''' CAP Desconto Antec
	''' </summary>
	Public Overridable Property [s_CapDescontoAntec_ppr]() As String
		Get
			If IsColumnNull("CapDescontoAntec_ppr") Then Return String.Empty
			Return GetStringAsString(GetField(fields.CapDescontoAntec_ppr, "CapDescontoAntec_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CapDescontoAntec_ppr")
			Else
			    Me.CapDescontoAntec_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " VlJurosParcEmb_ppr "
	''' <summary>
	''' Valor de Juro 
	''' </summary>
	Public Overridable Property [s_VlJurosParcEmb_ppr]() As String
		Get
			If IsColumnNull("VlJurosParcEmb_ppr") Then Return String.Empty
			' Double column. The Conf variant that follows is stored separately and is not derived
			' from this one here.
			Return GetDoubleAsString(GetField(fields.VlJurosParcEmb_ppr, "VlJurosParcEmb_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("VlJurosParcEmb_ppr")
			Else
			    Me.VlJurosParcEmb_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " VlJurosParcEmbConf_ppr "
	''' <summary>
	''' Vlr de Juros Confirmado
	''' </summary>
	Public Overridable Property [s_VlJurosParcEmbConf_ppr]() As String
		Get
			If IsColumnNull("VlJurosParcEmbConf_ppr") Then Return String.Empty
			' Confirmed interest value, read independently of VlJurosParcEmb_ppr.
			Return GetDoubleAsString(GetField(fields.VlJurosParcEmbConf_ppr, "VlJurosParcEmbConf_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("VlJurosParcEmbConf_ppr")
			Else
			    Me.VlJurosParcEmbConf_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " VlCorrecaoEmb_ppr "
	''' <summary>
	''' Vlr de Correcao Emb
	''' </summary>
	Public Overridable Property [s_VlCorrecaoEmb_ppr]() As String
		Get
			If IsColumnNull("VlCorrecaoEmb_ppr") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.VlCorrecaoEmb_ppr, "VlCorrecaoEmb_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("VlCorrecaoEmb_ppr")
			Else
			    Me.VlCorrecaoEmb_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " VlCorrecaoEmbConf_ppr "
	''' <summary>
	''' Vlr de Correcao Emb  Conf
	''' </summary>
	Public Overridable Property [s_VlCorrecaoEmbConf_ppr]() As String
		Get
			If IsColumnNull("VlCorrecaoEmbConf_ppr") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.VlCorrecaoEmbConf_ppr, "VlCorrecaoEmbConf_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("VlCorrecaoEmbConf_ppr")
			Else
			    Me.VlCorrecaoEmbConf_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " CapTaxaBol_ppr "
	''' <summary>
	''' CAP de Taxa de bol
	''' </summary>
	Public Overridable Property [s_CapTaxaBol_ppr]() As String
		Get
			If IsColumnNull("CapTaxaBol_ppr") Then Return String.Empty
			' Text column for the boleto fee code. The fee amounts themselves are held in the two
			' double columns that follow.
			Return GetStringAsString(GetField(fields.CapTaxaBol_ppr, "CapTaxaBol_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CapTaxaBol_ppr")
			Else
			    Me.CapTaxaBol_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " VlTaxaBol_ppr "
	''' <summary>
	''' Vlr da Taxa Bol
	''' </summary>
	Public Overridable Property [s_VlTaxaBol_ppr]() As String
		Get
			If IsColumnNull("VlTaxaBol_ppr") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.VlTaxaBol_ppr, "VlTaxaBol_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("VlTaxaBol_ppr")
			Else
			    Me.VlTaxaBol_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " VlTaxaBolConf_ppr "
	''' <summary>
	''' Vlr da Taxa Bol Confirmado
	''' </summary>
	Public Overridable Property [s_VlTaxaBolConf_ppr]() As String
		Get
			If IsColumnNull("VlTaxaBolConf_ppr") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.VlTaxaBolConf_ppr, "VlTaxaBolConf_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("VlTaxaBolConf_ppr")
			Else
			    Me.VlTaxaBolConf_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " ValDescontoCusta_ppr "
	''' <summary>
	''' Valor Desconto de Custa
	''' </summary>
	Public Overridable Property [s_ValDescontoCusta_ppr]() As String
		Get
			If IsColumnNull("ValDescontoCusta_ppr") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValDescontoCusta_ppr, "ValDescontoCusta_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("ValDescontoCusta_ppr")
			Else
			    Me.ValDescontoCusta_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " ValDescontoCustaConf_ppr "
	''' <summary>
	''' Valor de  Desconto Custa Conf
	''' </summary>
	Public Overridable Property [s_ValDescontoCustaConf_ppr]() As String
		Get
			If IsColumnNull("ValDescontoCustaConf_ppr") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValDescontoCustaConf_ppr, "ValDescontoCustaConf_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("ValDescontoCustaConf_ppr")
			Else
			    Me.ValDescontoCustaConf_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " CapDescontoCusta_ppr "
	''' <summary>
	''' CAP de Desconto Custa
	''' </summary>
	Public Overridable Property [s_CapDescontoCusta_ppr]() As String
		Get
			If IsColumnNull("CapDescontoCusta_ppr") Then Return String.Empty
			' Text column. Like the other Cap columns, an empty assignment nulls it instead of
			' storing "".
			Return GetStringAsString(GetField(fields.CapDescontoCusta_ppr, "CapDescontoCusta_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CapDescontoCusta_ppr")
			Else
			    Me.CapDescontoCusta_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " ValDescontoImposto_ppr "
	''' <summary>
	''' Valor de Desconto de Imposto
	''' </summary>
	Public Overridable Property [s_ValDescontoImposto_ppr]() As String
		Get
			If IsColumnNull("ValDescontoImposto_ppr") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValDescontoImposto_ppr, "ValDescontoImposto_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("ValDescontoImposto_ppr")
			Else
			    Me.ValDescontoImposto_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " ValDescontoImpostoConf_ppr "
	''' <summary>
	''' Valor de Desconto de Imposto Conf
	''' </summary>
	Public Overridable Property [s_ValDescontoImpostoConf_ppr]() As String
		Get
			If IsColumnNull("ValDescontoImpostoConf_ppr") Then Return String.Empty
			Return GetDoubleAsString(GetField(fields.ValDescontoImpostoConf_ppr, "ValDescontoImpostoConf_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("ValDescontoImpostoConf_ppr")
			Else
			    Me.ValDescontoImpostoConf_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " DataCad_ppr "
	''' <summary>
	''' Data da Proposta Recebida
	''' </summary>
	Public Overridable Property [s_DataCad_ppr]() As String
		Get
			If IsColumnNull("DataCad_ppr") Then Return String.Empty
			' Registration date, formatted by the same date helper as DtCalReaj_ppr, so both dates
			' come back as text in the same form.
			Return GetDateTimeAsString(GetField(fields.DataCad_ppr, "DataCad_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("DataCad_ppr")
			Else
			    ' An empty string clears the registration date. Any other text must be convertible
			    ' by SetDateTimeAsString.
			    Me.DataCad_ppr = SetDateTimeAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " CapRepasse_ppr "
	''' <summary>
	''' CAP de Repasse
	''' </summary>
	Public Overridable Property [s_CapRepasse_ppr]() As String
		Get
			If IsColumnNull("CapRepasse_ppr") Then Return String.Empty
			Return GetStringAsString(GetField(fields.CapRepasse_ppr, "CapRepasse_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CapRepasse_ppr")
			Else
			    Me.CapRepasse_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " NumeroBanco_ppr "
	''' <summary>
	''' Numero do Banco
	''' </summary>
	Public Overridable Property [s_NumeroBanco_ppr]() As String
		Get
			If IsColumnNull("NumeroBanco_ppr") Then Return String.Empty
			' The bank number is an integer column, handled by the integer helpers instead of the
			' byte or double ones.
			Return GetIntegerAsString(GetField(fields.NumeroBanco_ppr, "NumeroBanco_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("NumeroBanco_ppr")
			Else
			    ' SetIntegerAsString must yield an integer for the typed NumeroBanco_ppr property.
			    ' For example, "341" is assigned as the integer 341.
			    Me.NumeroBanco_ppr = SetIntegerAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " ContaBanco_ppr "
	''' <summary>
	''' Numero da Conta
	''' </summary>
	Public Overridable Property [s_ContaBanco_ppr]() As String
		Get
			If IsColumnNull("ContaBanco_ppr") Then Return String.Empty
			' The account number is stored as text rather than as a number, unlike NumeroBanco_ppr
			' above, so it is fetched through the string helpers.
			Return GetStringAsString(GetField(fields.ContaBanco_ppr, "ContaBanco_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("ContaBanco_ppr")
			Else
			    ' Non-empty account text goes through SetStringAsString, so any characters in it
			    ' stay text and are not parsed as a number.
			    Me.ContaBanco_ppr = SetStringAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " TipoSeguro_ppr "
	''' <summary>
	''' Para Informar o Tipo de Seguro
	''' </summary>
	Public Overridable Property [s_TipoSeguro_ppr]() As String
		Get
			If IsColumnNull("TipoSeguro_ppr") Then Return String.Empty
			' Insurance type is another byte column. Empty text is the only way to clear it
			' through this property.
			Return GetByteAsString(GetField(fields.TipoSeguro_ppr, "TipoSeguro_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("TipoSeguro_ppr")
			Else
			    Me.TipoSeguro_ppr = SetByteAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#Region " ValorPrincipalPrice_ppr "
	''' <summary>
	''' Valor do Principal do Price
	''' </summary>
	Public Overridable Property [s_ValorPrincipalPrice_ppr]() As String
		Get
			If IsColumnNull("ValorPrincipalPrice_ppr") Then Return String.Empty
			' Double column for the Price principal. A null reads as "", never as "0".
			Return GetDoubleAsString(GetField(fields.ValorPrincipalPrice_ppr, "ValorPrincipalPrice_ppr"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("ValorPrincipalPrice_ppr")
			Else
			    ' Any non-empty text is parsed as a double before assignment. To clear the value,
			    ' assign "" or Nothing rather than "0", which would store a zero.
			    Me.ValorPrincipalPrice_ppr = SetDoubleAsString(Value)
			End If

		End Set
	End Property
	#End Region

	#End Region

End Class
