' Exposes every column of the record as a String-typed Overridable property, so all of them can be
' read and written as text. Each getter first asks the base entity whether the column is null and
' returns String.Empty in that case. Otherwise it reads the value with GetField and converts it
' with the AsString helper that matches the column's type: string, integer, short, byte, boolean,
' double or date-time. Each setter works the other way round: an empty string marks the column
' null, and any other text goes through the matching SetXAsString helper into the typed member of
' the same name without the s_ prefix. A null column and an empty string therefore map onto each
' other in both directions.
Partial Public MustInherit Class _ManifestoEletronico
    Inherits UAU.DAL.SqlClientEntity

#Region " Propriedades "

	''' <summary>
	''' The column name literal appears three times here, in IsColumnNull, GetField and
	''' SetColumnNull. All three must stay identical, or the null test and the read would look at
	''' different columns.
	''' </summary>
	Public Overridable Property s_PlacaVeiculo_me() As String
		Get
			' The null test runs before GetField, so GetField and the converter are only reached
			' for columns that hold a value.
			If MyBase.IsColumnNull("PlacaVeiculo_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.PlacaVeiculo_me, "PlacaVeiculo_me"))
		End Get
		Set(ByVal Value As String)
			' In Visual Basic a Nothing string compares equal to String.Empty, so assigning
			' Nothing also nulls the column. A single space is not empty and is passed on to the
			' converter.
			If String.Empty = Value Then
				MyBase.SetColumnNull("PlacaVeiculo_me")
			Else
				Me.PlacaVeiculo_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Example: assigning "" calls SetColumnNull("RenavanVeiculo_me"), after which the getter's
	''' IsColumnNull check makes it return String.Empty.
	''' </summary>
	Public Overridable Property s_RenavanVeiculo_me() As String
		Get
			If MyBase.IsColumnNull("RenavanVeiculo_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.RenavanVeiculo_me, "RenavanVeiculo_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("RenavanVeiculo_me")
			Else
				Me.RenavanVeiculo_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer-backed: the getter formats the value with GetIntegerAsString and the setter hands
	''' any non-empty text to SetIntegerAsString as is. This property does no trimming or validation
	''' of its own.
	''' </summary>
	Public Overridable Property s_TaraVeiculo_me() As String
		Get
			If MyBase.IsColumnNull("TaraVeiculo_me") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TaraVeiculo_me, "TaraVeiculo_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TaraVeiculo_me")
			Else
				Me.TaraVeiculo_me = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Reading a null column and reading after assigning "" both give String.Empty, so a caller
	''' cannot tell an explicit clear from a value that was never set through this property.
	''' </summary>
	Public Overridable Property s_CapacidadeKGVeiculo_me() As String
		Get
			If MyBase.IsColumnNull("CapacidadeKGVeiculo_me") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CapacidadeKGVeiculo_me, "CapacidadeKGVeiculo_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CapacidadeKGVeiculo_me")
			Else
				Me.CapacidadeKGVeiculo_me = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Goes through the integer helpers like the weight capacity above, not through the double
	''' helpers used by the value and weight totals.
	''' </summary>
	Public Overridable Property s_CapacidadeM3Veiculo_me() As String
		Get
			If MyBase.IsColumnNull("CapacidadeM3Veiculo_me") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CapacidadeM3Veiculo_me, "CapacidadeM3Veiculo_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CapacidadeM3Veiculo_me")
			Else
				Me.CapacidadeM3Veiculo_me = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Kept as free text: no list of allowed codes is checked here, so any non-empty string reaches
	''' SetStringAsString.
	''' </summary>
	Public Overridable Property s_TipoCarroceria_me() As String
		Get
			If MyBase.IsColumnNull("TipoCarroceria_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoCarroceria_me, "TipoCarroceria_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoCarroceria_me")
			Else
				Me.TipoCarroceria_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column; the only value the setter treats specially is the empty string.
	''' </summary>
	Public Overridable Property s_TipoRodado_me() As String
		Get
			If MyBase.IsColumnNull("TipoRodado_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoRodado_me, "TipoRodado_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoRodado_me")
			Else
				Me.TipoRodado_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' A boolean column exposed as text: GetBooleanAsString renders the stored flag and
	''' SetBooleanAsString parses incoming text. Because "" still means null, the column has three
	''' states (true, false, null), not two.
	''' </summary>
	Public Overridable Property s_ProprietarioNaoEhEmitente_me() As String
		Get
			If MyBase.IsColumnNull("ProprietarioNaoEhEmitente_me") Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ProprietarioNaoEhEmitente_me, "ProprietarioNaoEhEmitente_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ProprietarioNaoEhEmitente_me")
			Else
				Me.ProprietarioNaoEhEmitente_me = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column; to clear it, assign String.Empty or Nothing, which both reach SetColumnNull.
	''' </summary>
	Public Overridable Property s_RNTRCProprietario_me() As String
		Get
			If MyBase.IsColumnNull("RNTRCProprietario_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.RNTRCProprietario_me, "RNTRCProprietario_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("RNTRCProprietario_me")
			Else
				Me.RNTRCProprietario_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte-backed, using GetByteAsString and SetByteAsString. A byte holds 0 to 255, and any text
	''' outside that range is left to SetByteAsString to handle.
	''' </summary>
	Public Overridable Property s_TipoProprietario_me() As String
		Get
			If MyBase.IsColumnNull("TipoProprietario_me") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoProprietario_me, "TipoProprietario_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoProprietario_me")
			Else
				Me.TipoProprietario_me = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer-backed. "" stores null, while "0" is passed to SetIntegerAsString, so zero and empty
	''' are distinct states of the column.
	''' </summary>
	Public Overridable Property s_CodPesProprietario_me() As String
		Get
			If MyBase.IsColumnNull("CodPesProprietario_me") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesProprietario_me, "CodPesProprietario_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodPesProprietario_me")
			Else
				Me.CodPesProprietario_me = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column read and written through the string helpers with the same null-to-empty mapping.
	''' </summary>
	Public Overridable Property s_ChaveMDFe_me() As String
		Get
			If MyBase.IsColumnNull("ChaveMDFe_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ChaveMDFe_me, "ChaveMDFe_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ChaveMDFe_me")
			Else
				Me.ChaveMDFe_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte-backed like s_TipoProprietario_me, so it shares the 0 to 255 range and the byte
	''' conversion helpers.
	''' </summary>
	Public Overridable Property s_Situacao_me() As String
		Get
			If MyBase.IsColumnNull("Situacao_me") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Situacao_me, "Situacao_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Situacao_me")
			Else
				Me.Situacao_me = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is the only column here that uses the Short helpers, so its range is -32768 to 32767
	''' rather than the Integer range of the other numeric counts.
	''' </summary>
	Public Overridable Property s_TotalNFe_me() As String
		Get
			If MyBase.IsColumnNull("TotalNFe_me") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.TotalNFe_me, "TotalNFe_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TotalNFe_me")
			Else
				Me.TotalNFe_me = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double-backed: any handling of decimal separators or number formats happens inside
	''' GetDoubleAsString and SetDoubleAsString, not here.
	''' </summary>
	Public Overridable Property s_ValorTotalMDFe_me() As String
		Get
			If MyBase.IsColumnNull("ValorTotalMDFe_me") Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTotalMDFe_me, "ValorTotalMDFe_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValorTotalMDFe_me")
			Else
				Me.ValorTotalMDFe_me = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column; a unit code written here is stored as given after SetStringAsString, with no
	''' lookup in this property.
	''' </summary>
	Public Overridable Property s_CodigoUnidadeMedida_me() As String
		Get
			If MyBase.IsColumnNull("CodigoUnidadeMedida_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoUnidadeMedida_me, "CodigoUnidadeMedida_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodigoUnidadeMedida_me")
			Else
				Me.CodigoUnidadeMedida_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The second double column, sharing the conversion rules of s_ValorTotalMDFe_me.
	''' </summary>
	Public Overridable Property s_PesoTotalCarga_me() As String
		Get
			If MyBase.IsColumnNull("PesoTotalCarga_me") Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PesoTotalCarga_me, "PesoTotalCarga_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("PesoTotalCarga_me")
			Else
				Me.PesoTotalCarga_me = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Free-text column; since "" becomes null, an intentionally empty note cannot be stored apart
	''' from a missing one.
	''' </summary>
	Public Overridable Property s_InfoAdicionaisFisco_me() As String
		Get
			If MyBase.IsColumnNull("InfoAdicionaisFisco_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.InfoAdicionaisFisco_me, "InfoAdicionaisFisco_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("InfoAdicionaisFisco_me")
			Else
				Me.InfoAdicionaisFisco_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same free-text handling as s_InfoAdicionaisFisco_me, under its own column name.
	''' </summary>
	Public Overridable Property s_InfoAdicionaisContribuinte_me() As String
		Get
			If MyBase.IsColumnNull("InfoAdicionaisContribuinte_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.InfoAdicionaisContribuinte_me, "InfoAdicionaisContribuinte_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("InfoAdicionaisContribuinte_me")
			Else
				Me.InfoAdicionaisContribuinte_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The whole text sits in one string column and passes through SetStringAsString. An empty
	''' document cannot be stored as such, because "" turns into null.
	''' </summary>
	Public Overridable Property s_XML_me() As String
		Get
			If MyBase.IsColumnNull("XML_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.XML_me, "XML_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("XML_me")
			Else
				Me.XML_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The only date-time column. The getter formats it with GetDateTimeAsString and the setter
	''' parses text with SetDateTimeAsString, so those helpers decide which date formats are
	''' accepted.
	''' </summary>
	Public Overridable Property s_DataCadastro_me() As String
		Get
			If MyBase.IsColumnNull("DataCadastro_me") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCadastro_me, "DataCadastro_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCadastro_me")
			Else
				Me.DataCadastro_me = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column holding the value given at write time; this property does not fill it in by
	''' itself.
	''' </summary>
	Public Overridable Property s_UsrCad_me() As String
		Get
			If MyBase.IsColumnNull("UsrCad_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_me, "UsrCad_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_me")
			Else
				Me.UsrCad_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column; the getter returns String.Empty for null, so an empty result does not mean an
	''' empty identifier was stored.
	''' </summary>
	Public Overridable Property s_IdRegistro_me() As String
		Get
			If MyBase.IsColumnNull("IdRegistro_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.IdRegistro_me, "IdRegistro_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("IdRegistro_me")
			Else
				Me.IdRegistro_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte-backed like the other code columns, so values above 255 cannot fit the typed member.
	''' </summary>
	Public Overridable Property s_CodigoOrgaoRecepcao_me() As String
		Get
			If MyBase.IsColumnNull("CodigoOrgaoRecepcao_me") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.CodigoOrgaoRecepcao_me, "CodigoOrgaoRecepcao_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodigoOrgaoRecepcao_me")
			Else
				Me.CodigoOrgaoRecepcao_me = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte-backed as well; reading a null column gives String.Empty, not "0".
	''' </summary>
	Public Overridable Property s_TipoAmbiente_me() As String
		Get
			If MyBase.IsColumnNull("TipoAmbiente_me") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoAmbiente_me, "TipoAmbiente_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoAmbiente_me")
			Else
				Me.TipoAmbiente_me = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column, so the event type is kept as a string rather than converted to a number.
	''' </summary>
	Public Overridable Property s_TipoEvento_me() As String
		Get
			If MyBase.IsColumnNull("TipoEvento_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoEvento_me, "TipoEvento_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoEvento_me")
			Else
				Me.TipoEvento_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column, using the same string helpers as the other receipt and protocol columns.
	''' </summary>
	Public Overridable Property s_ReciboEntrega_me() As String
		Get
			If MyBase.IsColumnNull("ReciboEntrega_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ReciboEntrega_me, "ReciboEntrega_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ReciboEntrega_me")
			Else
				Me.ReciboEntrega_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Free-text column; clearing it writes null rather than an empty string.
	''' </summary>
	Public Overridable Property s_ObsMDFe_me() As String
		Get
			If MyBase.IsColumnNull("ObsMDFe_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsMDFe_me, "ObsMDFe_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ObsMDFe_me")
			Else
				Me.ObsMDFe_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer-backed: an empty string nulls the column, and any other text is parsed by
	''' SetIntegerAsString before being assigned to NumLote_me.
	''' </summary>
	Public Overridable Property s_NumLote_me() As String
		Get
			If MyBase.IsColumnNull("NumLote_me") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLote_me, "NumLote_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumLote_me")
			Else
				Me.NumLote_me = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column; no check of the value against a list is made here.
	''' </summary>
	Public Overridable Property s_UFVeiculo_me() As String
		Get
			If MyBase.IsColumnNull("UFVeiculo_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UFVeiculo_me, "UFVeiculo_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UFVeiculo_me")
			Else
				Me.UFVeiculo_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Kept as text even though it is a code, so leading zeros in the input reach SetStringAsString
	''' unchanged by this property.
	''' </summary>
	Public Overridable Property s_CodNacaoVeiculo_me() As String
		Get
			If MyBase.IsColumnNull("CodNacaoVeiculo_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodNacaoVeiculo_me, "CodNacaoVeiculo_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodNacaoVeiculo_me")
			Else
				Me.CodNacaoVeiculo_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Free-text column; assigning "" removes the stored text by nulling the column.
	''' </summary>
	Public Overridable Property s_JustificativaCancelamento_me() As String
		Get
			If MyBase.IsColumnNull("JustificativaCancelamento_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.JustificativaCancelamento_me, "JustificativaCancelamento_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("JustificativaCancelamento_me")
			Else
				Me.JustificativaCancelamento_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same pattern as s_ReciboEntrega_me but reads and writes its own column.
	''' </summary>
	Public Overridable Property s_ReciboEntregaEvento_me() As String
		Get
			If MyBase.IsColumnNull("ReciboEntregaEvento_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ReciboEntregaEvento_me, "ReciboEntregaEvento_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ReciboEntregaEvento_me")
			Else
				Me.ReciboEntregaEvento_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column paired with s_UFVeiculo_me by shape, but stored separately under its own column
	''' name.
	''' </summary>
	Public Overridable Property s_UFCarregamento_me() As String
		Get
			If MyBase.IsColumnNull("UFCarregamento_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UFCarregamento_me, "UFCarregamento_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UFCarregamento_me")
			Else
				Me.UFCarregamento_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column handled like s_CodNacaoVeiculo_me, in its own column.
	''' </summary>
	Public Overridable Property s_CodNacaoCarregamento_me() As String
		Get
			If MyBase.IsColumnNull("CodNacaoCarregamento_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodNacaoCarregamento_me, "CodNacaoCarregamento_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodNacaoCarregamento_me")
			Else
				Me.CodNacaoCarregamento_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column; a null column reads as String.Empty, so callers testing for a value should
	''' compare with String.Empty.
	''' </summary>
	Public Overridable Property s_ProtocoloAutorizacao_me() As String
		Get
			If MyBase.IsColumnNull("ProtocoloAutorizacao_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ProtocoloAutorizacao_me, "ProtocoloAutorizacao_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ProtocoloAutorizacao_me")
			Else
				Me.ProtocoloAutorizacao_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column, converted only through the string helpers.
	''' </summary>
	Public Overridable Property s_CategoriaCombVeicular_me() As String
		Get
			If MyBase.IsColumnNull("CategoriaCombVeicular_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CategoriaCombVeicular_me, "CategoriaCombVeicular_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CategoriaCombVeicular_me")
			Else
				Me.CategoriaCombVeicular_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column; this and the two properties that follow hold the towed-vehicle data apart from
	''' the main vehicle columns above.
	''' </summary>
	Public Overridable Property s_CodigoInternoVeiculoReboque_me() As String
		Get
			If MyBase.IsColumnNull("CodigoInternoVeiculoReboque_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoInternoVeiculoReboque_me, "CodigoInternoVeiculoReboque_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodigoInternoVeiculoReboque_me")
			Else
				Me.CodigoInternoVeiculoReboque_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same handling as s_PlacaVeiculo_me, under a separate column name.
	''' </summary>
	Public Overridable Property s_PlacaVeiculoReboque_me() As String
		Get
			If MyBase.IsColumnNull("PlacaVeiculoReboque_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.PlacaVeiculoReboque_me, "PlacaVeiculoReboque_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("PlacaVeiculoReboque_me")
			Else
				Me.PlacaVeiculoReboque_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Mirrors s_RenavanVeiculo_me for its own column: "" or Nothing nulls it, and other text goes
	''' through SetStringAsString.
	''' </summary>
	Public Overridable Property s_RenavanVeiculoReboque_me() As String
		Get
			If MyBase.IsColumnNull("RenavanVeiculoReboque_me") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.RenavanVeiculoReboque_me, "RenavanVeiculoReboque_me"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("RenavanVeiculoReboque_me")
			Else
				Me.RenavanVeiculoReboque_me = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

End Class
