Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits SqlClientEntity

#Region "Propriedades"


	''' <summary>
	''' Representa a coluna NumSTIcms_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Int.</value>
	Overridable Property s_NumSTIcms_infep() As String
		Get
			' Reading never fails on a null column. A null comes back as empty text, so
			' callers cannot tell a null from a value that converts to empty text.
			If Me.IsColumnNull("NumSTIcms_infep") Then
				Return String.Empty
			Else
				' The field object and the column name are both passed to GetField. The
				' literal here must stay identical to the one in IsColumnNull and
				' SetColumnNull, or the null check and the read would look at different
				' columns.
				Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumSTIcms_infep, "NumSTIcms_infep"))
			End If
		End Get
		Set(ByVal value As String)
			' In Visual Basic, a string compared with "=" treats Nothing as equal to empty
			' text. So both Nothing and "" clear the column. Text holding only spaces is not
			' empty and goes on to the conversion below.
			If String.Empty = value Then
				' Clearing goes through SetColumnNull and never through the typed
				' NumSTIcms_infep property, so no zero or default number is written in place
				' of the null.
				Me.SetColumnNull("NumSTIcms_infep")
			Else
				' Any non-empty text must be something SetIntegerAsString accepts for an Int
				' column. Whatever that helper does with text that is not a number is what
				' this setter does.
				Me.NumSTIcms_infep = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValTotBaseICMS_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable ReadOnly Property s_ValTotBaseICMS_infep() As String
		Get
			' This total has no setter, so it cannot be written through the text layer. A null
			' total reads as "" rather than "0", so callers summing these values must handle
			' empty text themselves.
			If Me.IsColumnNull("ValTotBaseICMS_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValTotBaseICMS_infep, "ValTotBaseICMS_infep"))
			End If
		End Get
	End Property

	''' <summary>
	''' Representa a coluna ValTotICMS_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable ReadOnly Property s_ValTotICMS_infep() As String
		Get
			If Me.IsColumnNull("ValTotICMS_infep") Then
				Return String.Empty
			Else
				' Like the base total above, this ICMS total is read-only here. The writable
				' per-line columns below never update it.
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValTotICMS_infep, "ValTotICMS_infep"))
			End If
		End Get
	End Property

	''' <summary>
	''' Representa a coluna ValTotOutras_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable ReadOnly Property s_ValTotOutras_infep() As String
		Get
			If Me.IsColumnNull("ValTotOutras_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValTotOutras_infep, "ValTotOutras_infep"))
			End If
		End Get
	End Property

	''' <summary>
	''' Representa a coluna ValTotIsenta_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable ReadOnly Property s_ValTotIsenta_infep() As String
		Get
			If Me.IsColumnNull("ValTotIsenta_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValTotIsenta_infep, "ValTotIsenta_infep"))
			End If
		End Get
	End Property

	''' <summary>
	''' Representa a coluna CodigoEAN_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco VarChar.</value>
	Overridable Property s_CodigoEAN_infep() As String
		Get
			' For VarChar columns the empty-text rule applies in both directions. Null reads
			' as "" and "" writes null, so an empty string can never be stored through this
			' property.
			If Me.IsColumnNull("CodigoEAN_infep") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CodigoEAN_infep, "CodigoEAN_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodigoEAN_infep")
			Else
				' Only non-empty text reaches SetStringAsString. Its length is not checked
				' here, so text longer than the VarChar column is left to that helper and the
				' database.
				Me.CodigoEAN_infep = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ModalidadeBaseICMS_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco TinyInt.</value>
	Overridable Property s_ModalidadeBaseICMS_infep() As String
		Get
			' The column is TinyInt, which holds 0 to 255. Text outside that range, such as
			' "-1" or "300", cannot be stored in it.
			If Me.IsColumnNull("ModalidadeBaseICMS_infep") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.ModalidadeBaseICMS_infep, "ModalidadeBaseICMS_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ModalidadeBaseICMS_infep")
			Else
				' The text is converted by SetByteAsString to match the TinyInt column. A
				' failed conversion surfaces from that helper, not from this setter.
				Me.ModalidadeBaseICMS_infep = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ModalidadeBaseICMSSub_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco TinyInt.</value>
	Overridable Property s_ModalidadeBaseICMSSub_infep() As String
		Get
			If Me.IsColumnNull("ModalidadeBaseICMSSub_infep") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.ModalidadeBaseICMSSub_infep, "ModalidadeBaseICMSSub_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ModalidadeBaseICMSSub_infep")
			Else
				' Each modality setter writes only its own column. Setting the ICMS modality
				' leaves the substitution modality unchanged, and the reverse is also true.
				Me.ModalidadeBaseICMSSub_infep = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna PorcMargemICMSSub_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_PorcMargemICMSSub_infep() As String
		Get
			If Me.IsColumnNull("PorcMargemICMSSub_infep") Then
				Return String.Empty
			Else
				' Decimal columns are read and written through the Double helpers. The text
				' produced and accepted is whatever GetDoubleAsString and SetDoubleAsString
				' use.
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcMargemICMSSub_infep, "PorcMargemICMSSub_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("PorcMargemICMSSub_infep")
			Else
				' A margin percentage and a reduction percentage are stored independently. No
				' setter here checks one against the other or against any total.
				Me.PorcMargemICMSSub_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna PorcReducICMSSub_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_PorcReducICMSSub_infep() As String
		Get
			If Me.IsColumnNull("PorcReducICMSSub_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcReducICMSSub_infep, "PorcReducICMSSub_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("PorcReducICMSSub_infep")
			Else
				Me.PorcReducICMSSub_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna StIPI_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Char.</value>
	Overridable Property s_StIPI_infep() As String
		Get
			' StIPI_infep is a Char column stored as text, while NumSTIpi_infep is a separate
			' Int column. Setting either one leaves the other unchanged.
			If Me.IsColumnNull("StIPI_infep") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.StIPI_infep, "StIPI_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("StIPI_infep")
			Else
				Me.StIPI_infep = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna MotivoDesoneracaoICMS_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco TinyInt.</value>
	Overridable Property s_MotivoDesoneracaoICMS_infep() As String
		Get
			If Me.IsColumnNull("MotivoDesoneracaoICMS_infep") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.MotivoDesoneracaoICMS_infep, "MotivoDesoneracaoICMS_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("MotivoDesoneracaoICMS_infep")
			Else
				Me.MotivoDesoneracaoICMS_infep = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna CodNatOper_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco VarChar.</value>
	Overridable Property s_CodNatOper_infep() As String
		Get
			If Me.IsColumnNull("CodNatOper_infep") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CodNatOper_infep, "CodNatOper_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodNatOper_infep")
			Else
				Me.CodNatOper_infep = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna NumSTIpi_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Int.</value>
	Overridable Property s_NumSTIpi_infep() As String
		Get
			If Me.IsColumnNull("NumSTIpi_infep") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumSTIpi_infep, "NumSTIpi_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumSTIpi_infep")
			Else
				Me.NumSTIpi_infep = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna NumApi_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco SmallInt.</value>
	Overridable Property s_NumApi_infep() As String
		Get
			If Me.IsColumnNull("NumApi_infep") Then
				Return String.Empty
			Else
				' The column is SmallInt, which holds -32768 to 32767. Text such as "40000"
				' falls outside that range.
				Return Me.GetShortAsString(Me.GetField(Me.fields.NumApi_infep, "NumApi_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumApi_infep")
			Else
				Me.NumApi_infep = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna CEST_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco VarChar.</value>
	Overridable Property s_CEST_infep() As String
		Get
			If Me.IsColumnNull("CEST_infep") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CEST_infep, "CEST_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CEST_infep")
			Else
				Me.CEST_infep = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna NumCSOSN_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Int.</value>
	Overridable Property s_NumCSOSN_infep() As String
		Get
			' NumCSOSN_infep (Int) and CSOSN_infep (VarChar) are separate columns. No property
			' here copies a value from one to the other.
			If Me.IsColumnNull("NumCSOSN_infep") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCSOSN_infep, "NumCSOSN_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumCSOSN_infep")
			Else
				Me.NumCSOSN_infep = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna CSOSN_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco VarChar.</value>
	Overridable Property s_CSOSN_infep() As String
		Get
			If Me.IsColumnNull("CSOSN_infep") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CSOSN_infep, "CSOSN_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CSOSN_infep")
			Else
				Me.CSOSN_infep = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna OrigemProduto_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco TinyInt.</value>
	Overridable Property s_OrigemProduto_infep() As String
		Get
			If Me.IsColumnNull("OrigemProduto_infep") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.OrigemProduto_infep, "OrigemProduto_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("OrigemProduto_infep")
			Else
				' Like the other TinyInt columns, this one accepts only values from 0 to 255.
				Me.OrigemProduto_infep = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna PorcCreditoSimplesNacional_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_PorcCreditoSimplesNacional_infep() As String
		Get
			If Me.IsColumnNull("PorcCreditoSimplesNacional_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcCreditoSimplesNacional_infep, "PorcCreditoSimplesNacional_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("PorcCreditoSimplesNacional_infep")
			Else
				' Setting the Simples Nacional credit percentage does not recompute
				' ValCreditoSimplesNacional_infep. Each column has to be set on its own.
				Me.PorcCreditoSimplesNacional_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValCreditoSimplesNacional_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValCreditoSimplesNacional_infep() As String
		Get
			If Me.IsColumnNull("ValCreditoSimplesNacional_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValCreditoSimplesNacional_infep, "ValCreditoSimplesNacional_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValCreditoSimplesNacional_infep")
			Else
				' The credit value is stored exactly as given. Nothing here derives it from
				' the percentage above.
				Me.ValCreditoSimplesNacional_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValBaseIPIFrete_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValBaseIPIFrete_infep() As String
		Get
			' The freight, insurance and accessory-expense IPI columns can be written, but the
			' IPI totals further down cannot. Changing any of these parts leaves
			' ValTotBaseIPI_infep as stored.
			If Me.IsColumnNull("ValBaseIPIFrete_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValBaseIPIFrete_infep, "ValBaseIPIFrete_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValBaseIPIFrete_infep")
			Else
				' Clearing a part with "" writes null, not zero. Anything that adds up the
				' parts has to treat null as absent.
				Me.ValBaseIPIFrete_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValIPIFrete_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValIPIFrete_infep() As String
		Get
			If Me.IsColumnNull("ValIPIFrete_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValIPIFrete_infep, "ValIPIFrete_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValIPIFrete_infep")
			Else
				Me.ValIPIFrete_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValOutrasIPIFrete_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValOutrasIPIFrete_infep() As String
		Get
			If Me.IsColumnNull("ValOutrasIPIFrete_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValOutrasIPIFrete_infep, "ValOutrasIPIFrete_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValOutrasIPIFrete_infep")
			Else
				Me.ValOutrasIPIFrete_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValIsentaIPIFrete_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValIsentaIPIFrete_infep() As String
		Get
			If Me.IsColumnNull("ValIsentaIPIFrete_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValIsentaIPIFrete_infep, "ValIsentaIPIFrete_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValIsentaIPIFrete_infep")
			Else
				Me.ValIsentaIPIFrete_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValBaseIPISeguro_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValBaseIPISeguro_infep() As String
		Get
			If Me.IsColumnNull("ValBaseIPISeguro_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValBaseIPISeguro_infep, "ValBaseIPISeguro_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValBaseIPISeguro_infep")
			Else
				Me.ValBaseIPISeguro_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValIPISeguro_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValIPISeguro_infep() As String
		Get
			If Me.IsColumnNull("ValIPISeguro_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValIPISeguro_infep, "ValIPISeguro_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValIPISeguro_infep")
			Else
				Me.ValIPISeguro_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValOutrasIPISeguro_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValOutrasIPISeguro_infep() As String
		Get
			If Me.IsColumnNull("ValOutrasIPISeguro_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValOutrasIPISeguro_infep, "ValOutrasIPISeguro_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValOutrasIPISeguro_infep")
			Else
				Me.ValOutrasIPISeguro_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValIsentaIPISeguro_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValIsentaIPISeguro_infep() As String
		Get
			If Me.IsColumnNull("ValIsentaIPISeguro_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValIsentaIPISeguro_infep, "ValIsentaIPISeguro_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValIsentaIPISeguro_infep")
			Else
				Me.ValIsentaIPISeguro_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValBaseIPIDespAcess_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValBaseIPIDespAcess_infep() As String
		Get
			If Me.IsColumnNull("ValBaseIPIDespAcess_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValBaseIPIDespAcess_infep, "ValBaseIPIDespAcess_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValBaseIPIDespAcess_infep")
			Else
				Me.ValBaseIPIDespAcess_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValIPIDespAcess_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValIPIDespAcess_infep() As String
		Get
			If Me.IsColumnNull("ValIPIDespAcess_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValIPIDespAcess_infep, "ValIPIDespAcess_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValIPIDespAcess_infep")
			Else
				Me.ValIPIDespAcess_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValOutrasIPIDespAcess_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValOutrasIPIDespAcess_infep() As String
		Get
			If Me.IsColumnNull("ValOutrasIPIDespAcess_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValOutrasIPIDespAcess_infep, "ValOutrasIPIDespAcess_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValOutrasIPIDespAcess_infep")
			Else
				Me.ValOutrasIPIDespAcess_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValIsentaIPIDespAcess_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable Property s_ValIsentaIPIDespAcess_infep() As String
		Get
			If Me.IsColumnNull("ValIsentaIPIDespAcess_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValIsentaIPIDespAcess_infep, "ValIsentaIPIDespAcess_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValIsentaIPIDespAcess_infep")
			Else
				Me.ValIsentaIPIDespAcess_infep = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ValTotBaseIPI_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable ReadOnly Property s_ValTotBaseIPI_infep() As String
		Get
			' The IPI totals follow the same rule as the ICMS totals: read-only here, with
			' null read back as "".
			If Me.IsColumnNull("ValTotBaseIPI_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValTotBaseIPI_infep, "ValTotBaseIPI_infep"))
			End If
		End Get
	End Property

	''' <summary>
	''' Representa a coluna ValTotIPI_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable ReadOnly Property s_ValTotIPI_infep() As String
		Get
			If Me.IsColumnNull("ValTotIPI_infep") Then
				Return String.Empty
			Else
				' This total has no setter. A new IPI amount for a line reaches this column
				' only outside this class.
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValTotIPI_infep, "ValTotIPI_infep"))
			End If
		End Get
	End Property

	''' <summary>
	''' Representa a coluna ValTotOutrasIPI_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable ReadOnly Property s_ValTotOutrasIPI_infep() As String
		Get
			If Me.IsColumnNull("ValTotOutrasIPI_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValTotOutrasIPI_infep, "ValTotOutrasIPI_infep"))
			End If
		End Get
	End Property

	''' <summary>
	''' Representa a coluna ValTotIsentaIPI_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco Decimal.</value>
	Overridable ReadOnly Property s_ValTotIsentaIPI_infep() As String
		Get
			If Me.IsColumnNull("ValTotIsentaIPI_infep") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValTotIsentaIPI_infep, "ValTotIsentaIPI_infep"))
			End If
		End Get
	End Property

	''' <summary>
	''' Representa a coluna NumMscPlc_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco SmallInt.</value>
	Overridable Property s_NumMscPlc_infep() As String
		Get
			If Me.IsColumnNull("NumMscPlc_infep") Then
				Return String.Empty
			Else
				' The Plc columns (NumMscPlc_infep, AnoPlc_infep, ContaPlc_infep) are set one
				' at a time. Clearing one leaves the other two as they are.
				Return Me.GetShortAsString(Me.GetField(Me.fields.NumMscPlc_infep, "NumMscPlc_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumMscPlc_infep")
			Else
				Me.NumMscPlc_infep = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna AnoPlc_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco SmallInt.</value>
	Overridable Property s_AnoPlc_infep() As String
		Get
			If Me.IsColumnNull("AnoPlc_infep") Then
				Return String.Empty
			Else
				' AnoPlc_infep is SmallInt, so any four-digit value fits, since the maximum is
				' 32767.
				Return Me.GetShortAsString(Me.GetField(Me.fields.AnoPlc_infep, "AnoPlc_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("AnoPlc_infep")
			Else
				Me.AnoPlc_infep = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Representa a coluna ContaPlc_infep na tabela ItensNotaFiscalEntProduto.
	''' </summary>
	''' <value>Tipo da coluna no banco VarChar.</value>
	Overridable Property s_ContaPlc_infep() As String
		Get
			If Me.IsColumnNull("ContaPlc_infep") Then
				Return String.Empty
			Else
				' A null account reads as "", the same as for every other text column in this
				' class.
				Return Me.GetStringAsString(Me.GetField(Me.fields.ContaPlc_infep, "ContaPlc_infep"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ContaPlc_infep")
			Else
				' An account is stored only when the text is non-empty. Passing "" or Nothing
				' clears it to null.
				Me.ContaPlc_infep = Me.SetStringAsString(value)
			End If
		End Set
	End Property


#End Region

End Class
