' Maps the columns of one table row onto properties of the abstract entity _Obras, which builds on
' SqlClientEntity. The first group reads and writes typed values. Each accessor resolves its
' column with GetField, passing both the fields entry and the literal column name, and hands the
' result to the matching GetX or SetX helper of the base. The s_ properties that follow show one
' column each as text. A null column reads back as an empty string, and writing an empty string
' stores null. Any other text is converted by the GetXAsString and SetXAsString helpers and stored
' through the typed property of that column.
Imports Talledex.UAU.DAL

Imports UAUADODB
Partial Public MustInherit Class _Obras
	Inherits SqlClientEntity

#Region "Class Data"
#End Region

#Region "Table Field Properties"

	''' <summary>
	''' Every accessor pairs a fields entry with the same column name as a string literal. When a
	''' column is renamed, update both arguments, in the getter and in the setter.
	''' </summary>
	Public Overridable Property CodGrupoContabil_obr As String
		Get
			' This reads through GetString with no null check of its own. A null column here gets
			' whatever GetString returns, unlike the s_ properties below, which turn null into an
			' empty string.
			Return Me.GetString(Me.GetField(Me.fields.CodGrupoContabil_obr, "CodGrupoContabil_obr"))
		End Get
		Set
			Me.SetString(Me.GetField(Me.fields.CodGrupoContabil_obr, "CodGrupoContabil_obr"), value)
		End Set
	End Property

	''' <summary>
	''' The column is held as a Byte, so only 0 through 255 can be assigned; GetByte and SetByte do
	''' the storage.
	''' </summary>
	Public Overridable Property ControlaServExterno_obr As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.ControlaServExterno_obr, "ControlaServExterno_obr"))
		End Get
		Set
			Me.SetByte(Me.GetField(Me.fields.ControlaServExterno_obr, "ControlaServExterno_obr"), value)
		End Set
	End Property

	''' <summary>
	''' Int16 holds -32768 through 32767. If a caller converts a larger Integer such as 40000 to
	''' Short, the conversion overflows before the setter runs.
	''' </summary>
	Public Overridable Property MaxParcelamento_obr As Int16
		Get
			Return Me.GetShort(Me.GetField(Me.fields.MaxParcelamento_obr, "MaxParcelamento_obr"))
		End Get
		Set
			Me.SetShort(Me.GetField(Me.fields.MaxParcelamento_obr, "MaxParcelamento_obr"), value)
		End Set
	End Property

	Public Overridable Property ModalidadesCartao_obr As String
		Get
			Return Me.GetString(Me.GetField(Me.fields.ModalidadesCartao_obr, "ModalidadesCartao_obr"))
		End Get
		Set
			Me.SetString(Me.GetField(Me.fields.ModalidadesCartao_obr, "ModalidadesCartao_obr"), value)
		End Set
	End Property

	Public Overridable Property FiscControleFin_obr As String
		Get
			Return Me.GetString(Me.GetField(Me.fields.FiscControleFin_obr, "FiscControleFin_obr"))
		End Get
		Set
			Me.SetString(Me.GetField(Me.fields.FiscControleFin_obr, "FiscControleFin_obr"), value)
		End Set
	End Property

	''' <summary>
	''' Read and written as an Integer through GetInteger and SetInteger, with the same
	''' field-plus-name lookup as the other typed properties.
	''' </summary>
	Public Overridable Property CodPesObra_obr As Integer
		Get
			Return Me.GetInteger(Me.GetField(Me.fields.CodPesObra_obr, "CodPesObra_obr"))
		End Get
		Set
			Me.SetInteger(Me.GetField(Me.fields.CodPesObra_obr, "CodPesObra_obr"), value)
		End Set
	End Property

	''' <summary>
	''' A Double column handled by GetDouble and SetDouble. A fractional value such as 12.5 is
	''' stored as given, with no rounding in this accessor.
	''' </summary>
	Public Overridable Property PorcTotPrecoUnitReducao_Obr As Double
		Get
			Return Me.GetDouble(Me.GetField(Me.fields.PorcTotPrecoUnitReducao_Obr, "PorcTotPrecoUnitReducao_Obr"))
		End Get
		Set
			Me.SetDouble(Me.GetField(Me.fields.PorcTotPrecoUnitReducao_Obr, "PorcTotPrecoUnitReducao_Obr"), value)
		End Set
	End Property

	''' <summary>
	''' An Integer column that follows the same pattern; it has no text wrapper among the s_
	''' properties of this class.
	''' </summary>
	Public Overridable Property NumPcbAvulsoPIX_obr As Integer
		Get
			Return Me.GetInteger(Me.GetField(Me.fields.NumPcbAvulsoPIX_obr, "NumPcbAvulsoPIX_obr"))
		End Get
		Set
			Me.SetInteger(Me.GetField(Me.fields.NumPcbAvulsoPIX_obr, "NumPcbAvulsoPIX_obr"), value)
		End Set
	End Property
#End Region 'Table Field Properties

	''' <summary>
	''' This is the text view of Cod_obr, and it shows the pattern every s_ property follows. For
	''' example, setting "A1" calls SetStringAsString("A1") and assigns the result to Cod_obr.
	''' Setting "" marks the column null, and reading it afterwards returns "" without calling
	''' GetStringAsString.
	''' </summary>
	Public Overridable Property s_Cod_obr As String
		Get
			' The null test uses only the column name. It runs before GetField, so a null column
			' never reaches the conversion helper.
			If Me.IsColumnNull("Cod_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Cod_obr, "Cod_obr"))
			End If
		End Get
		Set
			' VB's = operator treats Nothing as equal to an empty string, so assigning either
			' Nothing or "" clears the column. A single space is not empty and goes on to
			' conversion.
			If String.Empty = value Then
				Me.SetColumnNull("Cod_obr")
			Else
				' This stores through the Overridable Cod_obr property rather than a base setter.
				' A derived class that overrides Cod_obr therefore also sees writes made through
				' this text property.
				Me.Cod_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Fisc_obr As String
		Get
			If Me.IsColumnNull("Fisc_obr") Then
				Return String.Empty
			Else
				' It follows the same null-to-empty rule as s_Cod_obr, converting with the string
				' helper only when the column holds a value.
				Return Me.GetStringAsString(Me.GetField(Me.fields.Fisc_obr, "Fisc_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Fisc_obr")
			Else
				Me.Fisc_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_obr As String
		Get
			If Me.IsColumnNull("Descr_obr") Then
				Return String.Empty
			Else
				' An empty string and null are interchangeable here. A description saved as ""
				' comes back as null in the row, not as an empty value.
				Return Me.GetStringAsString(Me.GetField(Me.fields.Descr_obr, "Descr_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Descr_obr")
			Else
				Me.Descr_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ender_obr As String
		Get
			If Me.IsColumnNull("Ender_obr") Then
				Return String.Empty
			Else
				' The address uses the string helpers; a stored null reads as "" so callers can
				' concatenate without a null check.
				Return Me.GetStringAsString(Me.GetField(Me.fields.Ender_obr, "Ender_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Ender_obr")
			Else
				Me.Ender_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Setor_obr As String
		Get
			If Me.IsColumnNull("Setor_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Setor_obr, "Setor_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Setor_obr")
			Else
				Me.Setor_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cid_obr As String
		Get
			If Me.IsColumnNull("Cid_obr") Then
				Return String.Empty
			Else
				' The city, like the other address parts, is cleared independently. Emptying
				' s_Cid_obr leaves s_Uf_obr and s_Cep_obr untouched.
				Return Me.GetStringAsString(Me.GetField(Me.fields.Cid_obr, "Cid_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Cid_obr")
			Else
				Me.Cid_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Uf_obr As String
		Get
			If Me.IsColumnNull("Uf_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Uf_obr, "Uf_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Uf_obr")
			Else
				Me.Uf_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cep_obr As String
		Get
			If Me.IsColumnNull("Cep_obr") Then
				Return String.Empty
			Else
				' The postal code is handled as plain text, so any formatting in the value is kept
				' exactly as SetStringAsString passes it.
				Return Me.GetStringAsString(Me.GetField(Me.fields.Cep_obr, "Cep_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Cep_obr")
			Else
				Me.Cep_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Dates go through GetDateTimeAsString and SetDateTimeAsString, so those helpers define the
	''' text format and what input they accept. An empty string still means null, not a default
	''' date.
	''' </summary>
	Public Overridable Property s_Dtini_obr As String
		Get
			If Me.IsColumnNull("Dtini_obr") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.Dtini_obr, "Dtini_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Dtini_obr")
			Else
				' The converted date is assigned through Dtini_obr. Text that SetDateTimeAsString
				' cannot handle fails inside that helper before anything is stored.
				Me.Dtini_obr = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Dtfim_obr As String
		Get
			If Me.IsColumnNull("Dtfim_obr") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.Dtfim_obr, "Dtfim_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Dtfim_obr")
			Else
				' This uses the same date conversion as s_Dtini_obr. Clearing one date does not
				' affect the other.
				Me.Dtfim_obr = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This byte column is shown as text. For example, setting "2" converts through SetByteAsString
	''' and assigns the result to Status_obr, while "" stores null rather than 0.
	''' </summary>
	Public Overridable Property s_Status_obr As String
		Get
			If Me.IsColumnNull("Status_obr") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.Status_obr, "Status_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Status_obr")
			Else
				Me.Status_obr = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Fone_obr As String
		Get
			If Me.IsColumnNull("Fone_obr") Then
				Return String.Empty
			Else
				' Read only when not null, through the string helper; a null phone number comes
				' back as "".
				Return Me.GetStringAsString(Me.GetField(Me.fields.Fone_obr, "Fone_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Fone_obr")
			Else
				Me.Fone_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Fax_obr As String
		Get
			If Me.IsColumnNull("Fax_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Fax_obr, "Fax_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Fax_obr")
			Else
				Me.Fax_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodGrupo_obr As String
		Get
			If Me.IsColumnNull("CodGrupo_obr") Then
				Return String.Empty
			Else
				' Text that is not empty is passed to SetStringAsString and stored through
				' CodGrupo_obr, keeping any override of that property in the path.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CodGrupo_obr, "CodGrupo_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodGrupo_obr")
			Else
				Me.CodGrupo_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoObra_obr As String
		Get
			If Me.IsColumnNull("TipoObra_obr") Then
				Return String.Empty
			Else
				' This follows the same byte-as-text rule as s_Status_obr. A value outside what
				' SetByteAsString accepts fails in that helper.
				Return Me.GetByteAsString(Me.GetField(Me.fields.TipoObra_obr, "TipoObra_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("TipoObra_obr")
			Else
				Me.TipoObra_obr = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_FiscRec_obr As String
		Get
			If Me.IsColumnNull("FiscRec_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.FiscRec_obr, "FiscRec_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("FiscRec_obr")
			Else
				Me.FiscRec_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EnderEntr_obr As String
		Get
			If Me.IsColumnNull("EnderEntr_obr") Then
				Return String.Empty
			Else
				' The delivery address fields mirror the main address fields one for one, each
				' with its own null handling.
				Return Me.GetStringAsString(Me.GetField(Me.fields.EnderEntr_obr, "EnderEntr_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("EnderEntr_obr")
			Else
				Me.EnderEntr_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_SetorEntr_obr As String
		Get
			If Me.IsColumnNull("SetorEntr_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.SetorEntr_obr, "SetorEntr_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("SetorEntr_obr")
			Else
				Me.SetorEntr_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CidEntr_obr As String
		Get
			If Me.IsColumnNull("CidEntr_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CidEntr_obr, "CidEntr_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CidEntr_obr")
			Else
				Me.CidEntr_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UfEntr_obr As String
		Get
			If Me.IsColumnNull("UfEntr_obr") Then
				Return String.Empty
			Else
				' This is the delivery counterpart of s_Uf_obr, with the same empty-means-null
				' behaviour.
				Return Me.GetStringAsString(Me.GetField(Me.fields.UfEntr_obr, "UfEntr_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("UfEntr_obr")
			Else
				Me.UfEntr_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CepEntr_obr As String
		Get
			If Me.IsColumnNull("CepEntr_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CepEntr_obr, "CepEntr_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CepEntr_obr")
			Else
				Me.CepEntr_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoOC_obr As String
		Get
			If Me.IsColumnNull("TipoOC_obr") Then
				Return String.Empty
			Else
				' This byte column is handled like s_TipoObra_obr, through GetByteAsString and
				' SetByteAsString.
				Return Me.GetByteAsString(Me.GetField(Me.fields.TipoOC_obr, "TipoOC_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("TipoOC_obr")
			Else
				Me.TipoOC_obr = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpPaga_obr As String
		Get
			If Me.IsColumnNull("EmpPaga_obr") Then
				Return String.Empty
			Else
				' This integer column is exposed as text. Setting "15" goes through
				' SetIntegerAsString into EmpPaga_obr, and "" clears the column.
				Return Me.GetIntegerAsString(Me.GetField(Me.fields.EmpPaga_obr, "EmpPaga_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("EmpPaga_obr")
			Else
				Me.EmpPaga_obr = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpFatura_obr As String
		Get
			If Me.IsColumnNull("EmpFatura_obr") Then
				Return String.Empty
			Else
				' This uses the same integer conversion as s_EmpPaga_obr, but on its own column.
				Return Me.GetIntegerAsString(Me.GetField(Me.fields.EmpFatura_obr, "EmpFatura_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("EmpFatura_obr")
			Else
				Me.EmpFatura_obr = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodObrNet_obr As String
		Get
			If Me.IsColumnNull("CodObrNet_obr") Then
				Return String.Empty
			Else
				' A string column that keeps the usual rule: null reads as "" and "" writes null.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CodObrNet_obr, "CodObrNet_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodObrNet_obr")
			Else
				Me.CodObrNet_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCentroCustoNet_obr As String
		Get
			If Me.IsColumnNull("CodCentroCustoNet_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CodCentroCustoNet_obr, "CodCentroCustoNet_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodCentroCustoNet_obr")
			Else
				Me.CodCentroCustoNet_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodEnderEntregaNet_obr As String
		Get
			If Me.IsColumnNull("CodEnderEntregaNet_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CodEnderEntregaNet_obr, "CodEnderEntregaNet_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodEnderEntregaNet_obr")
			Else
				Me.CodEnderEntregaNet_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodRegiaoNet_obr As String
		Get
			If Me.IsColumnNull("CodRegiaoNet_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CodRegiaoNet_obr, "CodRegiaoNet_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodRegiaoNet_obr")
			Else
				Me.CodRegiaoNet_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_obr As String
		Get
			If Me.IsColumnNull("DataCad_obr") Then
				Return String.Empty
			Else
				' This is a date column, like s_Dtini_obr. The text it returns depends on
				' GetDateTimeAsString.
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_obr, "DataCad_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DataCad_obr")
			Else
				Me.DataCad_obr = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_obr As String
		Get
			If Me.IsColumnNull("UsrCad_obr") Then
				Return String.Empty
			Else
				' A string column; the getter never returns Nothing, because a null column is
				' reported as "".
				Return Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_obr, "UsrCad_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("UsrCad_obr")
			Else
				Me.UsrCad_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_obr As String
		Get
			If Me.IsColumnNull("DataAlt_obr") Then
				Return String.Empty
			Else
				' This date column follows the same rules as s_DataCad_obr. Because "" stores
				' null, it cannot hold an empty date.
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAlt_obr, "DataAlt_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DataAlt_obr")
			Else
				Me.DataAlt_obr = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_obr As String
		Get
			If Me.IsColumnNull("UsrAlt_obr") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.UsrAlt_obr, "UsrAlt_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("UsrAlt_obr")
			Else
				Me.UsrAlt_obr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_obr As String
		Get
			If Me.IsColumnNull("Anexos_obr") Then
				Return String.Empty
			Else
				' A byte column shown as text, with the same conversion helpers as s_Status_obr.
				Return Me.GetByteAsString(Me.GetField(Me.fields.Anexos_obr, "Anexos_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Anexos_obr")
			Else
				Me.Anexos_obr = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CarenciaAtraso_obr As String
		Get
			If Me.IsColumnNull("CarenciaAtraso_obr") Then
				Return String.Empty
			Else
				' A byte column, so any number it holds lies between 0 and 255. It is read and
				' written as text through the byte helpers.
				Return Me.GetByteAsString(Me.GetField(Me.fields.CarenciaAtraso_obr, "CarenciaAtraso_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CarenciaAtraso_obr")
			Else
				Me.CarenciaAtraso_obr = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Multa_obr As String
		Get
			If Me.IsColumnNull("Multa_obr") Then
				Return String.Empty
			Else
				' Doubles go through GetDoubleAsString and SetDoubleAsString, so those helpers
				' decide the decimal separator and digit format. For example, "2" is converted and
				' assigned to Multa_obr, while "" stores null rather than 0.
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.Multa_obr, "Multa_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Multa_obr")
			Else
				Me.Multa_obr = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Juros_obr As String
		Get
			If Me.IsColumnNull("Juros_obr") Then
				Return String.Empty
			Else
				' This is handled exactly like s_Multa_obr, with the double helpers on its own
				' column. Clearing one of the two leaves the other as it is.
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.Juros_obr, "Juros_obr"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Juros_obr")
			Else
				Me.Juros_obr = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

End Class 'End Class
