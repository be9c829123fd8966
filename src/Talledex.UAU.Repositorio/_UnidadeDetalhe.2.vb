' Exposes the columns of a unit-detail table row as properties on an entity derived from
' SqlClientEntity, in two forms. The typed properties pass the `fields` member and the literal
' column name to GetField, then read or write the value through the base class's width-specific
' GetX/SetX helpers. The string properties treat a null column as the empty string. When reading,
' they test IsColumnNull first and only then format the value with GetXAsString. When writing,
' they map an empty string to SetColumnNull; any other text is converted by SetXAsString and
' assigned through the matching typed property, so that property's setter logic also runs.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _UnidadeDetalhe
	Inherits SqlClientEntity

#Region "Propriedades de Acesso aos Campos da Tabela"
	''' <summary>
	''' Stored as a Long. The `fields` member and the quoted column name are passed together on
	''' every read and write, so a renamed column needs both changed in the getter and the setter.
	''' </summary>
	Public Overridable Property NumQT_udt() As Long
		Get
			Return Me.GetLong(Me.GetField(fields.NumQT_udt, "NumQT_udt"))
		End Get
		Set(ByVal value As Long)
			Me.SetLong(Me.GetField(fields.NumQT_udt, "NumQT_udt"), value)
		End Set
	End Property

	''' <summary>
	''' The typed properties make no null check of their own. A read goes straight to GetShort
	''' whatever the column holds, so a caller that must tell null from a value should test
	''' IsColumnNull with the column name, as the string properties below do.
	''' </summary>
	Public Overridable Property Pavimento_udt() As Short
		Get
			Return Me.GetShort(Me.GetField(fields.Pavimento_udt, "Pavimento_udt"))
		End Get
		Set(ByVal value As Short)
			Me.SetShort(Me.GetField(fields.Pavimento_udt, "Pavimento_udt"), value)
		End Set
	End Property

	''' <summary>
	''' Same Short pattern as Pavimento_udt. The value is passed through unchanged, with no range or
	''' code check in this class.
	''' </summary>
	Public Overridable Property IdentificacaoOnus_udt() As Short
		Get
			Return Me.GetShort(Me.GetField(fields.IdentificacaoOnus_udt, "IdentificacaoOnus_udt"))
		End Get
		Set(ByVal value As Short)
			Me.SetShort(Me.GetField(fields.IdentificacaoOnus_udt, "IdentificacaoOnus_udt"), value)
		End Set
	End Property

	Public Overridable Property ClassificacaoDirecionamento_udt() As Short
		Get
			Return Me.GetShort(Me.GetField(fields.ClassificacaoDirecionamento_udt, "ClassificacaoDirecionamento_udt"))
		End Get
		Set(ByVal value As Short)
			Me.SetShort(Me.GetField(fields.ClassificacaoDirecionamento_udt, "ClassificacaoDirecionamento_udt"), value)
		End Set
	End Property

	''' <summary>
	''' Short-width column; any Short that the caller supplies is handed to SetShort without
	''' validation.
	''' </summary>
	Public Overridable Property StatusUnidade_udt() As Short
		Get
			Return Me.GetShort(Me.GetField(fields.StatusUnidade_udt, "StatusUnidade_udt"))
		End Get
		Set(ByVal value As Short)
			Me.SetShort(Me.GetField(fields.StatusUnidade_udt, "StatusUnidade_udt"), value)
		End Set
	End Property

	''' <summary>
	''' The Byte parameter limits what can be assigned to 0 through 255. A wider integer from a
	''' caller must be converted to Byte before it reaches SetByte.
	''' </summary>
	Public Overridable Property TipoUnidMultipropriedade_udt() As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.TipoUnidMultipropriedade_udt, "TipoUnidMultipropriedade_udt"))
		End Get
		Set(ByVal value As Byte)
			Me.SetByte(Me.GetField(fields.TipoUnidMultipropriedade_udt, "TipoUnidMultipropriedade_udt"), value)
		End Set
	End Property

	''' <summary>
	''' The only Integer-width property in the typed region. Its getter and setter both go through
	''' GetInteger/SetInteger on the same field and name pair.
	''' </summary>
	Public Overridable Property NumUnidFisica_udt() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumUnidFisica_udt, "NumUnidFisica_udt"))
		End Get
		Set(ByVal value As Integer)
			Me.SetInteger(Me.GetField(fields.NumUnidFisica_udt, "NumUnidFisica_udt"), value)
		End Set
	End Property

#End Region
#Region "Propriedades de Acesso aos Campos da Tabela como String"
	''' <summary>
	''' Serves as the template for every string property in this region. Null reads back as "", and
	''' "" writes back as null, so the empty string stands for a database null in both directions.
	''' </summary>
	Public Overridable Property s_Empresa_udt() As String
		Get
			' The null test is made by column name alone, before GetField is reached. As a result,
			' the formatter below is only called for a column that holds a value.
			If Me.IsColumnNull("Empresa_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.Empresa_udt, "Empresa_udt"))
			End If
		End Get
		Set(ByVal value As String)
			' In VB a string compare treats Nothing as equal to "", so assigning either one nulls
			' the column. A single space is not empty and goes to SetShortAsString instead.
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_udt")
			Else
				' The converted value is assigned through the typed Empresa_udt property rather
				' than by a direct SetShort call, so any setter logic on that property applies to
				' text input too.
				Me.Empresa_udt = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer-width column read with GetIntegerAsString. For example, assigning "" stores null,
	''' and a later read returns "" again without touching the Integer helpers.
	''' </summary>
	Public Overridable Property s_Prod_udt() As String
		Get
			If Me.IsColumnNull("Prod_udt") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Prod_udt, "Prod_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Prod_udt")
			Else
				Me.Prod_udt = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPer_udt() As String
		Get
			If Me.IsColumnNull("NumPer_udt") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumPer_udt, "NumPer_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumPer_udt")
			Else
				Me.NumPer_udt = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns the empty string cannot be stored as a non-null value through this
	''' property. It always becomes null, and a null reads back as "", so the two cannot be told
	''' apart here.
	''' </summary>
	Public Overridable Property s_ComplEnd_udt() As String
		Get
			If Me.IsColumnNull("ComplEnd_udt") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ComplEnd_udt, "ComplEnd_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ComplEnd_udt")
			Else
				Me.ComplEnd_udt = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ReferEnd_udt() As String
		Get
			If Me.IsColumnNull("ReferEnd_udt") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ReferEnd_udt, "ReferEnd_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ReferEnd_udt")
			Else
				Me.ReferEnd_udt = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DiasAlugar_udt() As String
		Get
			If Me.IsColumnNull("DiasAlugar_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.DiasAlugar_udt, "DiasAlugar_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DiasAlugar_udt")
			Else
				Me.DiasAlugar_udt = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double column: the text is formatted and converted by GetDoubleAsString and
	''' SetDoubleAsString, so any decimal separator or precision rules come from those helpers, not
	''' from this property.
	''' </summary>
	Public Overridable Property s_PorcTaxaAdm_udt() As String
		Get
			If Me.IsColumnNull("PorcTaxaAdm_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PorcTaxaAdm_udt, "PorcTaxaAdm_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("PorcTaxaAdm_udt")
			Else
				Me.PorcTaxaAdm_udt = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValCondominio_udt() As String
		Get
			If Me.IsColumnNull("ValCondominio_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.ValCondominio_udt, "ValCondominio_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValCondominio_udt")
			Else
				Me.ValCondominio_udt = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPesCapta_udt() As String
		Get
			If Me.IsColumnNull("CodPesCapta_udt") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.CodPesCapta_udt, "CodPesCapta_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodPesCapta_udt")
			Else
				Me.CodPesCapta_udt = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' DateTime column. Both the display text on read and the conversion of assigned text are left
	''' to GetDateTimeAsString and SetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DataCapta_udt() As String
		Get
			If Me.IsColumnNull("DataCapta_udt") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataCapta_udt, "DataCapta_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataCapta_udt")
			Else
				Me.DataCapta_udt = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column. "" and Nothing both null it, as described for s_Empresa_udt.
	''' </summary>
	Public Overridable Property s_UsrCad_udt() As String
		Get
			If Me.IsColumnNull("UsrCad_udt") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrCad_udt, "UsrCad_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrCad_udt")
			Else
				Me.UsrCad_udt = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same DateTime round trip as s_DataCapta_udt, applied to the DataCad_udt column.
	''' </summary>
	Public Overridable Property s_DataCad_udt() As String
		Get
			If Me.IsColumnNull("DataCad_udt") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_udt, "DataCad_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataCad_udt")
			Else
				Me.DataCad_udt = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte-width column. Text assigned here goes through SetByteAsString and then into the typed
	''' TipoContrato_udt property.
	''' </summary>
	Public Overridable Property s_TipoContrato_udt() As String
		Get
			If Me.IsColumnNull("TipoContrato_udt") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.TipoContrato_udt, "TipoContrato_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoContrato_udt")
			Else
				Me.TipoContrato_udt = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEdf_udt() As String
		Get
			If Me.IsColumnNull("NumEdf_udt") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumEdf_udt, "NumEdf_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumEdf_udt")
			Else
				Me.NumEdf_udt = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Short-width column using the shared null-to-empty pattern. For example, after assigning "7",
	''' a read returns whatever GetShortAsString produces for the stored value.
	''' </summary>
	Public Overridable Property s_NumFin_udt() As String
		Get
			If Me.IsColumnNull("NumFin_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.NumFin_udt, "NumFin_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumFin_udt")
			Else
				Me.NumFin_udt = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumBrrLogBrr_udt() As String
		Get
			If Me.IsColumnNull("NumBrrLogBrr_udt") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumBrrLogBrr_udt, "NumBrrLogBrr_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumBrrLogBrr_udt")
			Else
				Me.NumBrrLogBrr_udt = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumLogrLogBrr_udt() As String
		Get
			If Me.IsColumnNull("NumLogrLogBrr_udt") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumLogrLogBrr_udt, "NumLogrLogBrr_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumLogrLogBrr_udt")
			Else
				Me.NumLogrLogBrr_udt = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column. Unlike the numeric properties, the value read back is whatever
	''' GetStringAsString returns for the stored string.
	''' </summary>
	Public Overridable Property s_Anuncio_udt() As String
		Get
			If Me.IsColumnNull("Anuncio_udt") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Anuncio_udt, "Anuncio_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Anuncio_udt")
			Else
				Me.Anuncio_udt = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPesRespon_udt() As String
		Get
			If Me.IsColumnNull("CodPesRespon_udt") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.CodPesRespon_udt, "CodPesRespon_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodPesRespon_udt")
			Else
				Me.CodPesRespon_udt = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte-width column converted with SetByteAsString. An empty string clears the column rather
	''' than storing zero.
	''' </summary>
	Public Overridable Property s_ReterPrimAluguel_udt() As String
		Get
			If Me.IsColumnNull("ReterPrimAluguel_udt") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.ReterPrimAluguel_udt, "ReterPrimAluguel_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ReterPrimAluguel_udt")
			Else
				Me.ReterPrimAluguel_udt = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The only Boolean-backed property here. The text representation accepted on write and
	''' produced on read is defined by SetBooleanAsString and GetBooleanAsString, while "" still
	''' means null.
	''' </summary>
	Public Overridable Property s_NaoDeclaraDimob_udt() As String
		Get
			If Me.IsColumnNull("NaoDeclaraDimob_udt") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.NaoDeclaraDimob_udt, "NaoDeclaraDimob_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NaoDeclaraDimob_udt")
			Else
				Me.NaoDeclaraDimob_udt = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The column name here is spelled with "Udt". The literals in IsColumnNull, GetField and
	''' SetColumnNull, the `fields` member and the typed property all use that same spelling and
	''' must be kept in step.
	''' </summary>
	Public Overridable Property s_TipoImovel_Udt() As String
		Get
			If Me.IsColumnNull("TipoImovel_Udt") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.TipoImovel_Udt, "TipoImovel_Udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoImovel_Udt")
			Else
				Me.TipoImovel_Udt = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_udt() As String
		Get
			If Me.IsColumnNull("Descr_udt") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Descr_udt, "Descr_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Descr_udt")
			Else
				Me.Descr_udt = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Short-width column. Assigning "" nulls it instead of storing a zero count.
	''' </summary>
	Public Overridable Property s_QtdeParcPrimAluguel_udt() As String
		Get
			If Me.IsColumnNull("QtdeParcPrimAluguel_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.QtdeParcPrimAluguel_udt, "QtdeParcPrimAluguel_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QtdeParcPrimAluguel_udt")
			Else
				Me.QtdeParcPrimAluguel_udt = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double column holding a percentage value. It follows the same Double conversion path as
	''' s_PorcTaxaAdm_udt.
	''' </summary>
	Public Overridable Property s_PorcPrimAluguel_udt() As String
		Get
			If Me.IsColumnNull("PorcPrimAluguel_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PorcPrimAluguel_udt, "PorcPrimAluguel_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("PorcPrimAluguel_udt")
			Else
				Me.PorcPrimAluguel_udt = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeAnuncio_udt() As String
		Get
			If Me.IsColumnNull("QtdeAnuncio_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.QtdeAnuncio_udt, "QtdeAnuncio_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QtdeAnuncio_udt")
			Else
				Me.QtdeAnuncio_udt = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Short-width count column. Here too an empty string means null, not zero.
	''' </summary>
	Public Overridable Property s_QtdeQuarto_udt() As String
		Get
			If Me.IsColumnNull("QtdeQuarto_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.QtdeQuarto_udt, "QtdeQuarto_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QtdeQuarto_udt")
			Else
				Me.QtdeQuarto_udt = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeSuite_udt() As String
		Get
			If Me.IsColumnNull("QtdeSuite_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.QtdeSuite_udt, "QtdeSuite_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QtdeSuite_udt")
			Else
				Me.QtdeSuite_udt = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeGaragem_udt() As String
		Get
			If Me.IsColumnNull("QtdeGaragem_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.QtdeGaragem_udt, "QtdeGaragem_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QtdeGaragem_udt")
			Else
				Me.QtdeGaragem_udt = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte-width column following the same conversion path as s_TipoContrato_udt.
	''' </summary>
	Public Overridable Property s_TipoUnidShop_udt() As String
		Get
			If Me.IsColumnNull("TipoUnidShop_udt") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.TipoUnidShop_udt, "TipoUnidShop_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoUnidShop_udt")
			Else
				Me.TipoUnidShop_udt = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Stored as text even though the property name reads like a number, so the value is passed
	''' through GetStringAsString and SetStringAsString rather than a numeric helper.
	''' </summary>
	Public Overridable Property s_NumLojaShop_udt() As String
		Get
			If Me.IsColumnNull("NumLojaShop_udt") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.NumLojaShop_udt, "NumLojaShop_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumLojaShop_udt")
			Else
				Me.NumLojaShop_udt = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double column; a null reads as "" rather than as a zero measurement.
	''' </summary>
	Public Overridable Property s_FrenteShop_udt() As String
		Get
			If Me.IsColumnNull("FrenteShop_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.FrenteShop_udt, "FrenteShop_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("FrenteShop_udt")
			Else
				Me.FrenteShop_udt = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_LarguraShop_udt() As String
		Get
			If Me.IsColumnNull("LarguraShop_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.LarguraShop_udt, "LarguraShop_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("LarguraShop_udt")
			Else
				Me.LarguraShop_udt = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Last of the Double-backed string properties. It follows the same null-first read and
	''' empty-means-null write pattern as every property in this region.
	''' </summary>
	Public Overridable Property s_ProfundShop_udt() As String
		Get
			If Me.IsColumnNull("ProfundShop_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.ProfundShop_udt, "ProfundShop_udt"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ProfundShop_udt")
			Else
				Me.ProfundShop_udt = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region
End Class
