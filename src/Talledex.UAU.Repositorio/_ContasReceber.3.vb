''' <summary>
''' Class _ContasReceber.
''' </summary>
Partial Public MustInherit Class _ContasReceber
	Inherits Talledex.UAU.DAL.SqlClientEntity


#Region "Properties"
	''' <summary>
	''' Gets or sets the value of the s_GrupoIdx_Prc field.
	''' </summary>
	Public Overridable Property s_GrupoIdx_Prc() As String
		Get
			' s_GrupoIdx_Prc gives the GrupoIdx_Prc column a text form, and a NULL column maps to
			' String.Empty in both directions. The null test runs first, so GetShortAsString is
			' never handed a NULL column value. Because the property is Overridable, a subclass
			' can replace this mapping.
			If Me.IsColumnNull(_ContasReceber.ColumnNames.GrupoIdx_Prc) Then
				Return String.Empty
			Else
				' When the column holds a value, GetField gets both the typed field reference and
				' the column name. GetShortAsString then turns what it returns into text, in
				' whatever format that helper produces.
				Return Me.GetShortAsString(Me.GetField(Me.fields.GrupoIdx_Prc, _ContasReceber.ColumnNames.GrupoIdx_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = on strings treats Nothing as equal to String.Empty, so assigning either
			' Nothing or "" lands here and clears the column to NULL. A text of one space does not
			' match, so it goes to the converter instead.
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.GrupoIdx_Prc)
			Else
				' Non-empty text is parsed by SetShortAsString and then assigned through the typed
				' GrupoIdx_Prc property rather than written straight to the column, so that
				' property's setter also runs. Text the helper cannot parse is handled by the
				' helper, not here.
				Me.GrupoIdx_Prc = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_GrupoParc_Prc field.
	''' </summary>
	Public Overridable Property s_GrupoParc_Prc() As String
		Get
			' GrupoParc_Prc uses the same Short read path as GrupoIdx_Prc. The column name appears
			' in IsColumnNull and again in GetField, and both must name the same column, or the
			' null test and the value read would disagree.
			If Me.IsColumnNull(_ContasReceber.ColumnNames.GrupoParc_Prc) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(Me.fields.GrupoParc_Prc, _ContasReceber.ColumnNames.GrupoParc_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			' Since empty means NULL here, passing "" can never store a number. To get zero
			' instead of NULL, a caller must pass text that SetShortAsString reads as zero, such
			' as "0".
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.GrupoParc_Prc)
			Else
				Me.GrupoParc_Prc = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_StatusCbr_Prc field.
	''' </summary>
	Public Overridable Property s_StatusCbr_Prc() As String
		Get
			' StatusCbr_Prc is read through the string helper, but it still goes through the same
			' NULL check first. All s_ getters in this class return String.Empty, never Nothing,
			' for a NULL column.
			If Me.IsColumnNull(_ContasReceber.ColumnNames.StatusCbr_Prc) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.StatusCbr_Prc, _ContasReceber.ColumnNames.StatusCbr_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			' For a text column this rule means an empty string can never be stored, because ""
			' and Nothing both become NULL. Reading back gives "" again, so callers cannot tell an
			' empty value from a missing one.
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.StatusCbr_Prc)
			Else
				' The text still goes through SetStringAsString before it reaches the typed
				' StatusCbr_Prc property, so this setter has the same shape as the numeric ones.
				Me.StatusCbr_Prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CapCorrecaoAtr_Prc field.
	''' </summary>
	Public Overridable Property s_CapCorrecaoAtr_Prc() As String
		Get
			' CapCorrecaoAtr_Prc follows the text pattern: a NULL column reads as String.Empty,
			' and any stored value comes back through GetStringAsString.
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CapCorrecaoAtr_Prc) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CapCorrecaoAtr_Prc, _ContasReceber.ColumnNames.CapCorrecaoAtr_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			' Clearing uses SetColumnNull directly rather than the typed CapCorrecaoAtr_Prc
			' property, so any logic in that property's setter runs only when non-empty text is
			' given.
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CapCorrecaoAtr_Prc)
			Else
				Me.CapCorrecaoAtr_Prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CapJuros_Prc field.
	''' </summary>
	Public Overridable Property s_CapJuros_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CapJuros_Prc) Then
				Return String.Empty
			Else
				' The value read here is whatever GetField returns for CapJuros_Prc, passed
				' through GetStringAsString. Nothing is cached in this property, so each read goes
				' back to the field.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CapJuros_Prc, _ContasReceber.ColumnNames.CapJuros_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CapJuros_Prc)
			Else
				' Worked trace: setting s_CapJuros_Prc to "X" sends "X" through SetStringAsString
				' and assigns the result to CapJuros_Prc. Setting it to "" skips the helper and
				' calls SetColumnNull for CapJuros_Prc instead.
				Me.CapJuros_Prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CapCorrecao_Prc field.
	''' </summary>
	Public Overridable Property s_CapCorrecao_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CapCorrecao_Prc) Then
				Return String.Empty
			Else
				' CapCorrecao_Prc is one of the Cap columns that share the text helpers. Every Cap
				' property in this class, CapTaxaBol_prc and CapDescontoCusta_prc included, uses
				' GetStringAsString and SetStringAsString.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CapCorrecao_Prc, _ContasReceber.ColumnNames.CapCorrecao_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				' Because the empty test happens before any conversion, SetStringAsString never
				' receives "" or Nothing from this setter.
				Me.SetColumnNull(_ContasReceber.ColumnNames.CapCorrecao_Prc)
			Else
				Me.CapCorrecao_Prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CapMulta_Prc field.
	''' </summary>
	Public Overridable Property s_CapMulta_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CapMulta_Prc) Then
				Return String.Empty
			Else
				' CapMulta_Prc is read the same way: the IsColumnNull check decides between
				' String.Empty and the helper's text, so the helper only ever sees a present
				' value.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CapMulta_Prc, _ContasReceber.ColumnNames.CapMulta_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CapMulta_Prc)
			Else
				Me.CapMulta_Prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CapJurosAtr_Prc field.
	''' </summary>
	Public Overridable Property s_CapJurosAtr_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CapJurosAtr_Prc) Then
				Return String.Empty
			Else
				' CapJurosAtr_Prc pairs its null test and its GetField call on the same
				' ColumnNames member. Renaming one without the other would split the NULL check
				' from the value that is read.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CapJurosAtr_Prc, _ContasReceber.ColumnNames.CapJurosAtr_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CapJurosAtr_Prc)
			Else
				Me.CapJurosAtr_Prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CapAcrescimo_Prc field.
	''' </summary>
	Public Overridable Property s_CapAcrescimo_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CapAcrescimo_Prc) Then
				Return String.Empty
			Else
				' CapAcrescimo_Prc reads through the text helper, so whatever text
				' SetStringAsString produced on the way in is what GetStringAsString is given on
				' the way out.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CapAcrescimo_Prc, _ContasReceber.ColumnNames.CapAcrescimo_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CapAcrescimo_Prc)
			Else
				Me.CapAcrescimo_Prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CapDesconto_Prc field.
	''' </summary>
	Public Overridable Property s_CapDesconto_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CapDesconto_Prc) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CapDesconto_Prc, _ContasReceber.ColumnNames.CapDesconto_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				' Passing Nothing here clears CapDesconto_Prc just as "" does, because of how VB
				' compares strings. No separate null guard is needed before the comparison.
				Me.SetColumnNull(_ContasReceber.ColumnNames.CapDesconto_Prc)
			Else
				Me.CapDesconto_Prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_Anexos_Prc field.
	''' </summary>
	Public Overridable Property s_Anexos_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.Anexos_Prc) Then
				Return String.Empty
			Else
				' Anexos_Prc uses the Byte pair of helpers, not the string pair. What text comes
				' back for a stored value is decided by GetByteAsString.
				Return Me.GetByteAsString(Me.GetField(Me.fields.Anexos_Prc, _ContasReceber.ColumnNames.Anexos_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.Anexos_Prc)
			Else
				' SetByteAsString must turn the text into a value before Anexos_Prc is assigned.
				' How it treats text outside what it accepts is up to that helper, since this
				' setter does no checking of its own.
				Me.Anexos_Prc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CapDescontoAntec_Prc field.
	''' </summary>
	Public Overridable Property s_CapDescontoAntec_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CapDescontoAntec_Prc) Then
				Return String.Empty
			Else
				' CapDescontoAntec_Prc returns String.Empty for NULL. A column that holds text is
				' returned through GetStringAsString.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CapDescontoAntec_Prc, _ContasReceber.ColumnNames.CapDescontoAntec_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CapDescontoAntec_Prc)
			Else
				Me.CapDescontoAntec_Prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CapTaxaBol_prc field.
	''' </summary>
	Public Overridable Property s_CapTaxaBol_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CapTaxaBol_prc) Then
				Return String.Empty
			Else
				' The _prc and _Prc suffixes used across this class are only spelling differences.
				' VB resolves identifiers without regard to case, so they do not change which
				' member is reached.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CapTaxaBol_prc, _ContasReceber.ColumnNames.CapTaxaBol_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CapTaxaBol_prc)
			Else
				Me.CapTaxaBol_prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_ValorTaxaBol_prc field.
	''' </summary>
	Public Overridable Property s_ValorTaxaBol_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.ValorTaxaBol_prc) Then
				Return String.Empty
			Else
				' ValorTaxaBol_prc goes through the Double helpers for both read and write. A NULL
				' column maps to String.Empty, never to a text zero, so an absent amount stays
				' distinct from a zero amount.
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorTaxaBol_prc, _ContasReceber.ColumnNames.ValorTaxaBol_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.ValorTaxaBol_prc)
			Else
				' The amount text is parsed by SetDoubleAsString, so the number format it accepts,
				' including the decimal separator, is set by that helper and not by this property.
				Me.ValorTaxaBol_prc = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_NumCtp_prc field.
	''' </summary>
	Public Overridable Property s_NumCtp_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.NumCtp_prc) Then
				Return String.Empty
			Else
				' NumCtp_prc is read through the Integer helper and, like every column here, is
				' only converted when IsColumnNull reports a value.
				Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCtp_prc, _ContasReceber.ColumnNames.NumCtp_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.NumCtp_prc)
			Else
				' Worked trace: assigning "42" skips the empty branch, goes through
				' SetIntegerAsString, and the result is assigned to NumCtp_prc. Assigning ""
				' instead leaves the column NULL, and the getter then returns "".
				Me.NumCtp_prc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_OrigemCusta_prc field.
	''' </summary>
	Public Overridable Property s_OrigemCusta_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.OrigemCusta_prc) Then
				Return String.Empty
			Else
				' OrigemCusta_prc uses the Byte helpers, the same as Anexos_Prc above.
				Return Me.GetByteAsString(Me.GetField(Me.fields.OrigemCusta_prc, _ContasReceber.ColumnNames.OrigemCusta_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.OrigemCusta_prc)
			Else
				Me.OrigemCusta_prc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CobrarMulta_prc field.
	''' </summary>
	Public Overridable Property s_CobrarMulta_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CobrarMulta_prc) Then
				Return String.Empty
			Else
				' CobrarMulta, CobrarJurosAtr, CobrarTxAdm, CobrarImposto, CobrarCorrecao and
				' CobrarCPMF all use the Byte helpers. CobrarJurosProRata_prc further down uses
				' the Short helpers, so text meant for it is parsed by a different converter.
				Return Me.GetByteAsString(Me.GetField(Me.fields.CobrarMulta_prc, _ContasReceber.ColumnNames.CobrarMulta_prc))
			End If
		End Get
		Set(ByVal Value As String)
			' Passing "" leaves the column NULL rather than storing any Byte value. A reader then
			' sees "" for that column, not the text of a number.
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CobrarMulta_prc)
			Else
				Me.CobrarMulta_prc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CobrarJurosAtr_prc field.
	''' </summary>
	Public Overridable Property s_CobrarJurosAtr_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CobrarJurosAtr_prc) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.CobrarJurosAtr_prc, _ContasReceber.ColumnNames.CobrarJurosAtr_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CobrarJurosAtr_prc)
			Else
				Me.CobrarJurosAtr_prc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CobrarTxAdm_prc field.
	''' </summary>
	Public Overridable Property s_CobrarTxAdm_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CobrarTxAdm_prc) Then
				Return String.Empty
			Else
				' CobrarTxAdm_prc reads like the other Byte columns. The null check and GetField
				' both use ColumnNames.CobrarTxAdm_prc.
				Return Me.GetByteAsString(Me.GetField(Me.fields.CobrarTxAdm_prc, _ContasReceber.ColumnNames.CobrarTxAdm_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CobrarTxAdm_prc)
			Else
				Me.CobrarTxAdm_prc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CobrarImposto_prc field.
	''' </summary>
	Public Overridable Property s_CobrarImposto_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CobrarImposto_prc) Then
				Return String.Empty
			Else
				' CobrarImposto_prc reads through GetByteAsString only after the column is known
				' to be non-NULL.
				Return Me.GetByteAsString(Me.GetField(Me.fields.CobrarImposto_prc, _ContasReceber.ColumnNames.CobrarImposto_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CobrarImposto_prc)
			Else
				Me.CobrarImposto_prc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CobrarCorrecao_prc field.
	''' </summary>
	Public Overridable Property s_CobrarCorrecao_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CobrarCorrecao_prc) Then
				Return String.Empty
			Else
				' CobrarCorrecao_prc follows the same Byte read path.
				Return Me.GetByteAsString(Me.GetField(Me.fields.CobrarCorrecao_prc, _ContasReceber.ColumnNames.CobrarCorrecao_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CobrarCorrecao_prc)
			Else
				Me.CobrarCorrecao_prc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CobrarCPMF_prc field.
	''' </summary>
	Public Overridable Property s_CobrarCPMF_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CobrarCPMF_prc) Then
				Return String.Empty
			Else
				' CobrarCPMF_prc is the last of the consecutive Cobrar columns that use the Byte
				' helpers.
				Return Me.GetByteAsString(Me.GetField(Me.fields.CobrarCPMF_prc, _ContasReceber.ColumnNames.CobrarCPMF_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CobrarCPMF_prc)
			Else
				Me.CobrarCPMF_prc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_RepassarLocador_prc field.
	''' </summary>
	Public Overridable Property s_RepassarLocador_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.RepassarLocador_prc) Then
				Return String.Empty
			Else
				' RepassarLocador_prc also uses the Byte helpers, so its text goes through the
				' same conversion as the Cobrar columns above.
				Return Me.GetByteAsString(Me.GetField(Me.fields.RepassarLocador_prc, _ContasReceber.ColumnNames.RepassarLocador_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.RepassarLocador_prc)
			Else
				Me.RepassarLocador_prc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_ValDescontoCusta_prc field.
	''' </summary>
	Public Overridable Property s_ValDescontoCusta_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.ValDescontoCusta_prc) Then
				Return String.Empty
			Else
				' ValDescontoCusta_prc shares the Double helpers with ValorTaxaBol_prc and
				' ValDescontoImposto_prc, so all three accept and produce text in the same format.
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValDescontoCusta_prc, _ContasReceber.ColumnNames.ValDescontoCusta_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.ValDescontoCusta_prc)
			Else
				' Only non-empty text reaches SetDoubleAsString. Clearing the amount is done
				' solely by assigning "" or Nothing, which makes the column NULL.
				Me.ValDescontoCusta_prc = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CapDescontoCusta_prc field.
	''' </summary>
	Public Overridable Property s_CapDescontoCusta_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CapDescontoCusta_prc) Then
				Return String.Empty
			Else
				' CapDescontoCusta_prc is a text column, even though the amount next to it,
				' ValDescontoCusta_prc, uses the Double helpers.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CapDescontoCusta_prc, _ContasReceber.ColumnNames.CapDescontoCusta_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CapDescontoCusta_prc)
			Else
				Me.CapDescontoCusta_prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_ValDescontoImposto_prc field.
	''' </summary>
	Public Overridable Property s_ValDescontoImposto_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.ValDescontoImposto_prc) Then
				Return String.Empty
			Else
				' ValDescontoImposto_prc is read through GetDoubleAsString. A NULL column returns
				' String.Empty, so callers that parse the result must handle "" themselves.
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValDescontoImposto_prc, _ContasReceber.ColumnNames.ValDescontoImposto_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.ValDescontoImposto_prc)
			Else
				Me.ValDescontoImposto_prc = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_TotParcGrupo_prc field.
	''' </summary>
	Public Overridable Property s_TotParcGrupo_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.TotParcGrupo_prc) Then
				Return String.Empty
			Else
				' TotParcGrupo_prc uses the same Short helpers as GrupoIdx_Prc and GrupoParc_Prc,
				' so all three accept and return text in one format.
				Return Me.GetShortAsString(Me.GetField(Me.fields.TotParcGrupo_prc, _ContasReceber.ColumnNames.TotParcGrupo_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.TotParcGrupo_prc)
			Else
				Me.TotParcGrupo_prc = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_DataCad_Prc field.
	''' </summary>
	Public Overridable Property s_DataCad_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.DataCad_Prc) Then
				Return String.Empty
			Else
				' Dates travel as text both ways: GetDateTimeAsString sets the text produced and
				' SetDateTimeAsString the text accepted. A NULL date reads as String.Empty, never
				' as a default date.
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_Prc, _ContasReceber.ColumnNames.DataCad_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.DataCad_Prc)
			Else
				' A date text is converted only when it is non-empty. Assigning "" clears
				' DataCad_Prc to NULL instead of setting any date value.
				Me.DataCad_Prc = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_DtJurosComJuros_Prc field.
	''' </summary>
	Public Overridable Property s_DtJurosComJuros_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.DtJurosComJuros_Prc) Then
				Return String.Empty
			Else
				' DtJurosComJuros_Prc is read through the Byte helper, not the DateTime one, so
				' its text is produced by GetByteAsString.
				Return Me.GetByteAsString(Me.GetField(Me.fields.DtJurosComJuros_Prc, _ContasReceber.ColumnNames.DtJurosComJuros_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.DtJurosComJuros_Prc)
			Else
				Me.DtJurosComJuros_Prc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_Obs_Prc field.
	''' </summary>
	Public Overridable Property s_Obs_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.Obs_Prc) Then
				Return String.Empty
			Else
				' Obs_Prc is free text, so the empty-means-NULL rule applies to it directly. A
				' blank observation is stored as NULL, and whitespace-only text is stored as
				' given.
				Return Me.GetStringAsString(Me.GetField(Me.fields.Obs_Prc, _ContasReceber.ColumnNames.Obs_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.Obs_Prc)
			Else
				Me.Obs_Prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_DataIniPeriodoAluguel_prc field.
	''' </summary>
	Public Overridable Property s_DataIniPeriodoAluguel_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.DataIniPeriodoAluguel_prc) Then
				Return String.Empty
			Else
				' DataIniPeriodoAluguel_prc uses the same DateTime helper pair as DataCad_Prc and
				' DataSegJuros_prc.
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataIniPeriodoAluguel_prc, _ContasReceber.ColumnNames.DataIniPeriodoAluguel_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.DataIniPeriodoAluguel_prc)
			Else
				Me.DataIniPeriodoAluguel_prc = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CapRepasse_Prc field.
	''' </summary>
	Public Overridable Property s_CapRepasse_Prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CapRepasse_Prc) Then
				Return String.Empty
			Else
				' CapRepasse_Prc follows the text pattern of the other Cap columns.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CapRepasse_Prc, _ContasReceber.ColumnNames.CapRepasse_Prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CapRepasse_Prc)
			Else
				Me.CapRepasse_Prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_NumeroBanco_prc field.
	''' </summary>
	Public Overridable Property s_NumeroBanco_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.NumeroBanco_prc) Then
				Return String.Empty
			Else
				' NumeroBanco_prc is read through the Short helper, while ContaBanco_prc below is
				' text, so the two are parsed differently.
				Return Me.GetShortAsString(Me.GetField(Me.fields.NumeroBanco_prc, _ContasReceber.ColumnNames.NumeroBanco_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.NumeroBanco_prc)
			Else
				Me.NumeroBanco_prc = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_ContaBanco_prc field.
	''' </summary>
	Public Overridable Property s_ContaBanco_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.ContaBanco_prc) Then
				Return String.Empty
			Else
				' ContaBanco_prc is a text column. The value passed in goes to SetStringAsString
				' as given rather than to a numeric parser, so leading zeros in it are not
				' reinterpreted here.
				Return Me.GetStringAsString(Me.GetField(Me.fields.ContaBanco_prc, _ContasReceber.ColumnNames.ContaBanco_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.ContaBanco_prc)
			Else
				Me.ContaBanco_prc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_NumPcb_prc field.
	''' </summary>
	Public Overridable Property s_NumPcb_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.NumPcb_prc) Then
				Return String.Empty
			Else
				' NumPcb_prc uses the Integer helpers, like NumCtp_prc.
				Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumPcb_prc, _ContasReceber.ColumnNames.NumPcb_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.NumPcb_prc)
			Else
				Me.NumPcb_prc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_DataSegJuros_prc field.
	''' </summary>
	Public Overridable Property s_DataSegJuros_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.DataSegJuros_prc) Then
				Return String.Empty
			Else
				' DataSegJuros_prc returns String.Empty for NULL. A stored date is returned as
				' text from GetDateTimeAsString.
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataSegJuros_prc, _ContasReceber.ColumnNames.DataSegJuros_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.DataSegJuros_prc)
			Else
				Me.DataSegJuros_prc = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_PorcSegJuros_prc field.
	''' </summary>
	Public Overridable Property s_PorcSegJuros_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.PorcSegJuros_prc) Then
				Return String.Empty
			Else
				' PorcSegJuros_prc is read through the Double helper. Whether a stored value is a
				' fraction or a whole percentage is not set by this property.
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcSegJuros_prc, _ContasReceber.ColumnNames.PorcSegJuros_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.PorcSegJuros_prc)
			Else
				Me.PorcSegJuros_prc = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CarenciaAtraso_prc field.
	''' </summary>
	Public Overridable Property s_CarenciaAtraso_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CarenciaAtraso_prc) Then
				Return String.Empty
			Else
				' CarenciaAtraso_prc and CarenciaAtrasoCorrecao_prc both use the Short helpers.
				Return Me.GetShortAsString(Me.GetField(Me.fields.CarenciaAtraso_prc, _ContasReceber.ColumnNames.CarenciaAtraso_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CarenciaAtraso_prc)
			Else
				Me.CarenciaAtraso_prc = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CarenciaAtrasoCorrecao_prc field.
	''' </summary>
	Public Overridable Property s_CarenciaAtrasoCorrecao_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CarenciaAtrasoCorrecao_prc) Then
				Return String.Empty
			Else
				' CarenciaAtrasoCorrecao_prc checks NULL before converting, like every getter in
				' this class.
				Return Me.GetShortAsString(Me.GetField(Me.fields.CarenciaAtrasoCorrecao_prc, _ContasReceber.ColumnNames.CarenciaAtrasoCorrecao_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CarenciaAtrasoCorrecao_prc)
			Else
				Me.CarenciaAtrasoCorrecao_prc = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the s_CobrarJurosProRata_prc field.
	''' </summary>
	Public Overridable Property s_CobrarJurosProRata_prc() As String
		Get
			If Me.IsColumnNull(_ContasReceber.ColumnNames.CobrarJurosProRata_prc) Then
				Return String.Empty
			Else
				' Unlike the Byte-based Cobrar columns above, CobrarJurosProRata_prc is read
				' through GetShortAsString.
				Return Me.GetShortAsString(Me.GetField(Me.fields.CobrarJurosProRata_prc, _ContasReceber.ColumnNames.CobrarJurosProRata_prc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ContasReceber.ColumnNames.CobrarJurosProRata_prc)
			Else
				' Non-empty text goes through SetShortAsString, not SetByteAsString, before it is
				' assigned to CobrarJurosProRata_prc, so this flag accepts whatever the Short
				' converter accepts.
				Me.CobrarJurosProRata_prc = Me.SetShortAsString(value)
			End If
		End Set
	End Property

#End Region

End Class
