' Exposes the nullable columns of the _CapacitacaoRH entity as String properties prefixed with s_,
' so callers can read and write every value as text. Each getter asks IsColumnNull by column name
' and returns String.Empty for a null column. Otherwise it reads the value with GetField and
' formats it with the GetXAsString helper that matches the column's type: Double, Byte, Short,
' Integer, String or DateTime. Each setter reverses this: empty text calls SetColumnNull, and any
' other text goes through the matching SetXAsString helper into the typed property of the same
' name. Option Strict Off allows implicit narrowing conversions and late binding anywhere in the
' file, including those assignments.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Column Wrappers "

#Region " Nullable Column Wrappers "

	''' <summary>
	''' This property wraps the AdicAdiant_CapRh column.
	''' </summary>
	Public Overridable Property s_AdicAdiant_CapRh() As String
		Get
			' The null test runs by name before GetField is touched, so a null column yields
			' String.Empty without any conversion helper running; String.Empty is therefore the
			' text form of null for this wrapper.
			If IsColumnNull("AdicAdiant_CapRh") Then
				Return String.Empty
			Else
				' GetField receives both the fields entry and the column name, and
				' GetDoubleAsString turns the Double it returns into text.
				Return GetDoubleAsString(GetField(fields.AdicAdiant_CapRh, "AdicAdiant_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			' With the VB = operator on strings, Nothing compares equal to String.Empty, so
			' assigning either Nothing or "" clears the column; text made only of spaces is not
			' empty and goes on to the parser.
			If String.Empty = value Then
				SetColumnNull("AdicAdiant_CapRh")
			Else
				' Non-empty text such as "12.5" is parsed by SetDoubleAsString and written through
				' the typed AdicAdiant_CapRh property; what happens to text that is not a number
				' is decided by that helper.
				AdicAdiant_CapRh = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the FeriasVenc_CapRh column.
	''' </summary>
	Public Overridable Property s_FeriasVenc_CapRh() As String
		Get
			' Byte column: the getter and setter pair GetByteAsString with SetByteAsString, so
			' text read here is in the form the setter is paired with.
			If IsColumnNull("FeriasVenc_CapRh") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.FeriasVenc_CapRh, "FeriasVenc_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			' Round trip: assigning "" calls SetColumnNull, and a later read returns String.Empty
			' through the IsColumnNull branch once the column reports null.
			If String.Empty = value Then
				SetColumnNull("FeriasVenc_CapRh")
			Else
				' "1" is parsed by SetByteAsString and assigned to FeriasVenc_CapRh; a byte only
				' holds 0 to 255, and handling of text outside that range rests with the helper.
				FeriasVenc_CapRh = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the DepIrrf_CapRh column.
	''' </summary>
	Public Overridable Property s_DepIrrf_CapRh() As String
		Get
			' Short column: the typed value spans -32768 to 32767, and text goes through
			' GetShortAsString and SetShortAsString.
			If IsColumnNull("DepIrrf_CapRh") Then
				Return String.Empty
			Else
				Return GetShortAsString(GetField(fields.DepIrrf_CapRh, "DepIrrf_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("DepIrrf_CapRh")
			Else
				' For example "2" becomes the Short 2 through SetShortAsString before reaching
				' DepIrrf_CapRh.
				DepIrrf_CapRh = SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the DepSalFam_CapRh column.
	''' </summary>
	Public Overridable Property s_DepSalFam_CapRh() As String
		Get
			If IsColumnNull("DepSalFam_CapRh") Then
				Return String.Empty
			Else
				' Same Short conversion pair as s_DepIrrf_CapRh; only the fields entry and the
				' name literals differ.
				Return GetShortAsString(GetField(fields.DepSalFam_CapRh, "DepSalFam_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("DepSalFam_CapRh")
			Else
				DepSalFam_CapRh = SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the HoraTrabSem_CapRh column.
	''' </summary>
	Public Overridable Property s_HoraTrabSem_CapRh() As String
		Get
			If IsColumnNull("HoraTrabSem_CapRh") Then
				Return String.Empty
			Else
				' The fields entry and the three name literals must all name HoraTrabSem_CapRh; a
				' mismatch would test nullness on one column and read another.
				Return GetShortAsString(GetField(fields.HoraTrabSem_CapRh, "HoraTrabSem_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("HoraTrabSem_CapRh")
			Else
				HoraTrabSem_CapRh = SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the BaseInss_Caprh column.
	''' </summary>
	Public Overridable Property s_BaseInss_Caprh() As String
		Get
			' The name is spelled "BaseInss_Caprh" with lower-case "rh" in every literal and in
			' the fields entry, so a rename has to keep all four spellings in step.
			If IsColumnNull("BaseInss_Caprh") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.BaseInss_Caprh, "BaseInss_Caprh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("BaseInss_Caprh")
			Else
				' Parsed by SetDoubleAsString exactly as in s_AdicAdiant_CapRh.
				BaseInss_Caprh = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the RecInss_CapRh column.
	''' </summary>
	Public Overridable Property s_RecInss_CapRh() As String
		Get
			If IsColumnNull("RecInss_CapRh") Then
				Return String.Empty
			Else
				' Double column read through GetDoubleAsString; an empty result here means null,
				' never a formatted value.
				Return GetDoubleAsString(GetField(fields.RecInss_CapRh, "RecInss_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("RecInss_CapRh")
			Else
				RecInss_CapRh = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the BaseIrrf_CapRh column.
	''' </summary>
	Public Overridable Property s_BaseIrrf_CapRh() As String
		Get
			If IsColumnNull("BaseIrrf_CapRh") Then
				Return String.Empty
			Else
				' The getter and setter use the Double helpers, like the other Double wrappers in
				' this region.
				Return GetDoubleAsString(GetField(fields.BaseIrrf_CapRh, "BaseIrrf_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("BaseIrrf_CapRh")
			Else
				BaseIrrf_CapRh = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the RecIrrf_CapRh column.
	''' </summary>
	Public Overridable Property s_RecIrrf_CapRh() As String
		Get
			If IsColumnNull("RecIrrf_CapRh") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.RecIrrf_CapRh, "RecIrrf_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("RecIrrf_CapRh")
			Else
				' Only non-empty text reaches SetDoubleAsString; "" and Nothing were already
				' diverted to SetColumnNull.
				RecIrrf_CapRh = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the VerbaFixa_CapRh column.
	''' </summary>
	Public Overridable Property s_VerbaFixa_CapRh() As String
		Get
			If IsColumnNull("VerbaFixa_CapRh") Then
				Return String.Empty
			Else
				' Byte column; the typed VerbaFixa_CapRh property receives whatever
				' SetByteAsString produces from the text.
				Return GetByteAsString(GetField(fields.VerbaFixa_CapRh, "VerbaFixa_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("VerbaFixa_CapRh")
			Else
				VerbaFixa_CapRh = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the Dependente_CapRh column.
	''' </summary>
	Public Overridable Property s_Dependente_CapRh() As String
		Get
			If IsColumnNull("Dependente_CapRh") Then
				Return String.Empty
			Else
				' Byte column read through GetByteAsString.
				Return GetByteAsString(GetField(fields.Dependente_CapRh, "Dependente_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("Dependente_CapRh")
			Else
				Dependente_CapRh = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the ArredAnt_CapRh column.
	''' </summary>
	Public Overridable Property s_ArredAnt_CapRh() As String
		Get
			If IsColumnNull("ArredAnt_CapRh") Then
				Return String.Empty
			Else
				' Double column; because the property is Overridable, a derived class can change
				' the text conversion for this column alone without touching the typed property.
				Return GetDoubleAsString(GetField(fields.ArredAnt_CapRh, "ArredAnt_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("ArredAnt_CapRh")
			Else
				ArredAnt_CapRh = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the NumCartao_CapRh column.
	''' </summary>
	Public Overridable Property s_NumCartao_CapRh() As String
		Get
			If IsColumnNull("NumCartao_CapRh") Then
				Return String.Empty
			Else
				' String column: GetStringAsString passes the stored text out, and a null column
				' still shows as String.Empty.
				Return GetStringAsString(GetField(fields.NumCartao_CapRh, "NumCartao_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			' Because empty text means null here, a String column cannot be given a non-null empty
			' value through this wrapper; "" always becomes SetColumnNull.
			If String.Empty = value Then
				SetColumnNull("NumCartao_CapRh")
			Else
				' Any non-empty text, including spaces, goes through SetStringAsString into
				' NumCartao_CapRh.
				NumCartao_CapRh = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the PorcAlim_CapRh column.
	''' </summary>
	Public Overridable Property s_PorcAlim_CapRh() As String
		Get
			If IsColumnNull("PorcAlim_CapRh") Then
				Return String.Empty
			Else
				' Double column with the same null-as-empty rule as the other Double wrappers.
				Return GetDoubleAsString(GetField(fields.PorcAlim_CapRh, "PorcAlim_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("PorcAlim_CapRh")
			Else
				PorcAlim_CapRh = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the CartaoPonto_CapRh column.
	''' </summary>
	Public Overridable Property s_CartaoPonto_CapRh() As String
		Get
			If IsColumnNull("CartaoPonto_CapRh") Then
				Return String.Empty
			Else
				' Byte column paired with SetByteAsString in the setter below.
				Return GetByteAsString(GetField(fields.CartaoPonto_CapRh, "CartaoPonto_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("CartaoPonto_CapRh")
			Else
				CartaoPonto_CapRh = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the ValFgtsAc_CapRh column.
	''' </summary>
	Public Overridable Property s_ValFgtsAc_CapRh() As String
		Get
			If IsColumnNull("ValFgtsAc_CapRh") Then
				Return String.Empty
			Else
				' Double column; a stored value is formatted only when IsColumnNull reports the
				' column as not null.
				Return GetDoubleAsString(GetField(fields.ValFgtsAc_CapRh, "ValFgtsAc_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("ValFgtsAc_CapRh")
			Else
				ValFgtsAc_CapRh = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the TxConvencao_CapRh column.
	''' </summary>
	Public Overridable Property s_TxConvencao_CapRh() As String
		Get
			If IsColumnNull("TxConvencao_CapRh") Then
				Return String.Empty
			Else
				' Byte column read through GetByteAsString.
				Return GetByteAsString(GetField(fields.TxConvencao_CapRh, "TxConvencao_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("TxConvencao_CapRh")
			Else
				TxConvencao_CapRh = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the ValDecTercAc_CapRh column.
	''' </summary>
	Public Overridable Property s_ValDecTercAc_CapRh() As String
		Get
			If IsColumnNull("ValDecTercAc_CapRh") Then
				Return String.Empty
			Else
				' Double column read through GetDoubleAsString.
				Return GetDoubleAsString(GetField(fields.ValDecTercAc_CapRh, "ValDecTercAc_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("ValDecTercAc_CapRh")
			Else
				ValDecTercAc_CapRh = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the ValSaldoDev_CapRh column.
	''' </summary>
	Public Overridable Property s_ValSaldoDev_CapRh() As String
		Get
			If IsColumnNull("ValSaldoDev_CapRh") Then
				Return String.Empty
			Else
				' Double column read through GetDoubleAsString.
				Return GetDoubleAsString(GetField(fields.ValSaldoDev_CapRh, "ValSaldoDev_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("ValSaldoDev_CapRh")
			Else
				ValSaldoDev_CapRh = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the QtdeFerias_CapRh column.
	''' </summary>
	Public Overridable Property s_QtdeFerias_CapRh() As String
		Get
			If IsColumnNull("QtdeFerias_CapRh") Then
				Return String.Empty
			Else
				' Byte column; text such as "30" is written back through SetByteAsString.
				Return GetByteAsString(GetField(fields.QtdeFerias_CapRh, "QtdeFerias_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("QtdeFerias_CapRh")
			Else
				QtdeFerias_CapRh = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the NumCracha_CapRh column.
	''' </summary>
	Public Overridable Property s_NumCracha_CapRh() As String
		Get
			If IsColumnNull("NumCracha_CapRh") Then
				Return String.Empty
			Else
				' String column, with the same empty-means-null limit as s_NumCartao_CapRh.
				Return GetStringAsString(GetField(fields.NumCracha_CapRh, "NumCracha_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("NumCracha_CapRh")
			Else
				NumCracha_CapRh = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the DataFerias_CapRh column.
	''' </summary>
	Public Overridable Property s_DataFerias_CapRh() As String
		Get
			If IsColumnNull("DataFerias_CapRh") Then
				Return String.Empty
			Else
				' DateTime column: GetDateTimeAsString sets the text format, and
				' SetDateTimeAsString is the parser paired with it, so text read here should be
				' written back through this same property.
				Return GetDateTimeAsString(GetField(fields.DataFerias_CapRh, "DataFerias_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("DataFerias_CapRh")
			Else
				' Non-empty date text is parsed by SetDateTimeAsString; how text that is not a
				' date is handled rests with that helper.
				DataFerias_CapRh = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the ValeRef_CapRh column.
	''' </summary>
	Public Overridable Property s_ValeRef_CapRh() As String
		Get
			If IsColumnNull("ValeRef_CapRh") Then
				Return String.Empty
			Else
				' Byte column read through GetByteAsString.
				Return GetByteAsString(GetField(fields.ValeRef_CapRh, "ValeRef_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("ValeRef_CapRh")
			Else
				ValeRef_CapRh = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the DataRetLic_CapRh column.
	''' </summary>
	Public Overridable Property s_DataRetLic_CapRh() As String
		Get
			If IsColumnNull("DataRetLic_CapRh") Then
				Return String.Empty
			Else
				' DateTime column using the same Get and Set helper pair as s_DataFerias_CapRh.
				Return GetDateTimeAsString(GetField(fields.DataRetLic_CapRh, "DataRetLic_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("DataRetLic_CapRh")
			Else
				DataRetLic_CapRh = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the SegVida_CapRh column.
	''' </summary>
	Public Overridable Property s_SegVida_CapRh() As String
		Get
			If IsColumnNull("SegVida_CapRh") Then
				Return String.Empty
			Else
				' Byte column read through GetByteAsString.
				Return GetByteAsString(GetField(fields.SegVida_CapRh, "SegVida_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("SegVida_CapRh")
			Else
				SegVida_CapRh = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the ValeTransp_CapRh column.
	''' </summary>
	Public Overridable Property s_ValeTransp_CapRh() As String
		Get
			If IsColumnNull("ValeTransp_CapRh") Then
				Return String.Empty
			Else
				' Byte column read through GetByteAsString.
				Return GetByteAsString(GetField(fields.ValeTransp_CapRh, "ValeTransp_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("ValeTransp_CapRh")
			Else
				ValeTransp_CapRh = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the LivroReg_CapRh column.
	''' </summary>
	Public Overridable Property s_LivroReg_CapRh() As String
		Get
			If IsColumnNull("LivroReg_CapRh") Then
				Return String.Empty
			Else
				' String column; empty text cannot be stored and is turned into null.
				Return GetStringAsString(GetField(fields.LivroReg_CapRh, "LivroReg_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("LivroReg_CapRh")
			Else
				LivroReg_CapRh = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the FolhaReg_CapRh column.
	''' </summary>
	Public Overridable Property s_FolhaReg_CapRh() As String
		Get
			If IsColumnNull("FolhaReg_CapRh") Then
				Return String.Empty
			Else
				' String column read through GetStringAsString.
				Return GetStringAsString(GetField(fields.FolhaReg_CapRh, "FolhaReg_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("FolhaReg_CapRh")
			Else
				FolhaReg_CapRh = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the CartTrab_CapRh column.
	''' </summary>
	Public Overridable Property s_CartTrab_CapRh() As String
		Get
			If IsColumnNull("CartTrab_CapRh") Then
				Return String.Empty
			Else
				' String column read through GetStringAsString.
				Return GetStringAsString(GetField(fields.CartTrab_CapRh, "CartTrab_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("CartTrab_CapRh")
			Else
				CartTrab_CapRh = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the DataAfastCorr_CapRh column.
	''' </summary>
	Public Overridable Property s_DataAfastCorr_CapRh() As String
		Get
			If IsColumnNull("DataAfastCorr_CapRh") Then
				Return String.Empty
			Else
				' DateTime column; null dates appear as String.Empty, not as any default date.
				Return GetDateTimeAsString(GetField(fields.DataAfastCorr_CapRh, "DataAfastCorr_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("DataAfastCorr_CapRh")
			Else
				DataAfastCorr_CapRh = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the DvSerieCt_CapRh column.
	''' </summary>
	Public Overridable Property s_DvSerieCt_CapRh() As String
		Get
			If IsColumnNull("DvSerieCt_CapRh") Then
				Return String.Empty
			Else
				' String column read through GetStringAsString.
				Return GetStringAsString(GetField(fields.DvSerieCt_CapRh, "DvSerieCt_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("DvSerieCt_CapRh")
			Else
				DvSerieCt_CapRh = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the NomeAbrev_CapRh column.
	''' </summary>
	Public Overridable Property s_NomeAbrev_CapRh() As String
		Get
			If IsColumnNull("NomeAbrev_CapRh") Then
				Return String.Empty
			Else
				' String column read through GetStringAsString.
				Return GetStringAsString(GetField(fields.NomeAbrev_CapRh, "NomeAbrev_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("NomeAbrev_CapRh")
			Else
				NomeAbrev_CapRh = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the MatInss_CapRh column.
	''' </summary>
	Public Overridable Property s_MatInss_CapRh() As String
		Get
			If IsColumnNull("MatInss_CapRh") Then
				Return String.Empty
			Else
				' String column read through GetStringAsString.
				Return GetStringAsString(GetField(fields.MatInss_CapRh, "MatInss_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("MatInss_CapRh")
			Else
				MatInss_CapRh = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the Substituicao_CapRh column.
	''' </summary>
	Public Overridable Property s_Substituicao_CapRh() As String
		Get
			If IsColumnNull("Substituicao_CapRh") Then
				Return String.Empty
			Else
				' Byte column read through GetByteAsString.
				Return GetByteAsString(GetField(fields.Substituicao_CapRh, "Substituicao_CapRh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("Substituicao_CapRh")
			Else
				Substituicao_CapRh = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the NumHor_CapRH column.
	''' </summary>
	Public Overridable Property s_NumHor_CapRH() As String
		Get
			' From here on, the names end in "CapRH" with an upper-case H; the literals must match
			' that spelling in each wrapper.
			If IsColumnNull("NumHor_CapRH") Then
				Return String.Empty
			Else
				' Integer column, the only one in this region read through GetIntegerAsString.
				Return GetIntegerAsString(GetField(fields.NumHor_CapRH, "NumHor_CapRH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("NumHor_CapRH")
			Else
				' SetIntegerAsString parses text such as "220" into the typed NumHor_CapRH
				' property.
				NumHor_CapRH = SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the Foto_CapRH column.
	''' </summary>
	Public Overridable Property s_Foto_CapRH() As String
		Get
			If IsColumnNull("Foto_CapRH") Then
				Return String.Empty
			Else
				' The getter and setter use the Byte helper pair, GetByteAsString and
				' SetByteAsString.
				Return GetByteAsString(GetField(fields.Foto_CapRH, "Foto_CapRH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("Foto_CapRH")
			Else
				Foto_CapRH = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the AtInat_CapRH column.
	''' </summary>
	Public Overridable Property s_AtInat_CapRH() As String
		Get
			If IsColumnNull("AtInat_CapRH") Then
				Return String.Empty
			Else
				' Byte column read through GetByteAsString.
				Return GetByteAsString(GetField(fields.AtInat_CapRH, "AtInat_CapRH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("AtInat_CapRH")
			Else
				AtInat_CapRH = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the Funcionario_CapRH column.
	''' </summary>
	Public Overridable Property s_Funcionario_CapRH() As String
		Get
			If IsColumnNull("Funcionario_CapRH") Then
				Return String.Empty
			Else
				' Byte column read through GetByteAsString.
				Return GetByteAsString(GetField(fields.Funcionario_CapRH, "Funcionario_CapRH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("Funcionario_CapRH")
			Else
				Funcionario_CapRH = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the DiasContratoExp_CapRH column.
	''' </summary>
	Public Overridable Property s_DiasContratoExp_CapRH() As String
		Get
			If IsColumnNull("DiasContratoExp_CapRH") Then
				Return String.Empty
			Else
				' Short column using the same GetShortAsString and SetShortAsString pair as
				' s_DepIrrf_CapRh.
				Return GetShortAsString(GetField(fields.DiasContratoExp_CapRH, "DiasContratoExp_CapRH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("DiasContratoExp_CapRH")
			Else
				DiasContratoExp_CapRH = SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property wraps the DiasContratoExpProrr_CapRH column.
	''' </summary>
	Public Overridable Property s_DiasContratoExpProrr_CapRH() As String
		Get
			If IsColumnNull("DiasContratoExpProrr_CapRH") Then
				Return String.Empty
			Else
				' Short column read through GetShortAsString.
				Return GetShortAsString(GetField(fields.DiasContratoExpProrr_CapRH, "DiasContratoExpProrr_CapRH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("DiasContratoExpProrr_CapRH")
			Else
				' "" and Nothing clear the column; any other text is parsed by SetShortAsString
				' into DiasContratoExpProrr_CapRH.
				DiasContratoExpProrr_CapRH = SetShortAsString(value)
			End If
		End Set
	End Property

#End Region

#End Region

End Class
