' Exposes each typed column of a fiscal-note entity as a string property: a null column reads as
' an empty string, and assigning an empty string writes a null. Reads pass the stored value from
' GetField through a base-class helper matched to the column's type, such as byte, boolean,
' integer, double, date or string. Writes pass the text through the matching Set helper and assign
' it to the typed property. The where and aggregate clause objects are created on first use and
' then reused. The insert command is built from whatever parameters CreateParameters places on the
' command, so its column list and its placeholders always come from the same collection.
Option Strict Off
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotasFiscaisEnt
Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' String view of NaturezaOperacaoAux_nfe. The pattern here repeats in every s_ property of
	''' this file: the null check comes before GetField, so a null column never reaches the
	''' conversion helper and reads as String.Empty.
	''' </summary>
	Public Overridable Property s_NaturezaOperacaoAux_nfe() As String
		Get
			If Me.IsColumnNull("NaturezaOperacaoAux_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NaturezaOperacaoAux_nfe, "NaturezaOperacaoAux_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			' An empty string means "set to null", never "store an empty string", so an empty text
			' value cannot be saved through this wrapper. Only String.Empty triggers this branch.
			' A null Value also compares equal to String.Empty in Visual Basic, so it nulls the
			' column as well.
			If String.Empty = value Then
				MyBase.SetColumnNull("NaturezaOperacaoAux_nfe")
			Else
				' Non-empty text is normalized by SetStringAsString before it is assigned to the
				' typed property, which keeps writes symmetric with the GetStringAsString read
				' above.
				Me.NaturezaOperacaoAux_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Backed by a byte column. The getter renders the byte through GetByteAsString, and the setter
	''' turns the text back into a byte through SetByteAsString. Any failure to convert text such as
	''' "abc" comes from that helper, not from this property.
	''' </summary>
	Public Overridable Property s_OptanteSimplesNacional_nfe() As String
		Get
			If Me.IsColumnNull("OptanteSimplesNacional_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.OptanteSimplesNacional_nfe, "OptanteSimplesNacional_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("OptanteSimplesNacional_nfe")
			Else
				' Reaching here means the text was not empty. For example, "1" goes through
				' SetByteAsString, and the result is stored in OptanteSimplesNacional_nfe.
				Me.OptanteSimplesNacional_nfe = MyBase.SetByteAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Boolean column shown as text. The exact text written for true or false is decided by
	''' GetBooleanAsString, and SetBooleanAsString must accept that same text for a value to
	''' round-trip.
	''' </summary>
	Public Overridable Property s_SPEDPisCofins_nfe() As String
		Get
			If Me.IsColumnNull("SPEDPisCofins_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.SPEDPisCofins_nfe, "SPEDPisCofins_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("SPEDPisCofins_nfe")
			Else
				' Assigning through Me.SPEDPisCofins_nfe rather than writing the field directly
				' routes the value through the typed property, so any behavior of that setter
				' still applies.
				Me.SPEDPisCofins_nfe = MyBase.SetBooleanAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_ObraRelAdm_nfe() As String
		Get
			If Me.IsColumnNull("ObraRelAdm_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraRelAdm_nfe, "ObraRelAdm_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ObraRelAdm_nfe")
			Else
				Me.ObraRelAdm_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Integer column. Trace: s_NumRelAdm_nfe = "" nulls the column, and a later read returns "".
	''' s_NumRelAdm_nfe = "15" stores the converted value, and a later read returns
	''' GetIntegerAsString of that value.
	''' </summary>
	Public Overridable Property s_NumRelAdm_nfe() As String
		Get
			If Me.IsColumnNull("NumRelAdm_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumRelAdm_nfe, "NumRelAdm_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumRelAdm_nfe")
			Else
				Me.NumRelAdm_nfe = MyBase.SetIntegerAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Stored and returned as a plain string. The only special case is the empty string, which maps
	''' to null, as in the other wrappers.
	''' </summary>
	Public Overridable Property s_ChaveNFe_nfe() As String
		Get
			If Me.IsColumnNull("ChaveNFe_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ChaveNFe_nfe, "ChaveNFe_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ChaveNFe_nfe")
			Else
				Me.ChaveNFe_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_NumCid_nfe() As String
		Get
			If Me.IsColumnNull("NumCid_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCid_nfe, "NumCid_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumCid_nfe")
			Else
				Me.NumCid_nfe = MyBase.SetIntegerAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_ClasseConsumo_nfe() As String
		Get
			If Me.IsColumnNull("ClasseConsumo_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ClasseConsumo_nfe, "ClasseConsumo_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ClasseConsumo_nfe")
			Else
				Me.ClasseConsumo_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Byte column like s_OptanteSimplesNacional_nfe. The textual form of each value is whatever
	''' GetByteAsString produces.
	''' </summary>
	Public Overridable Property s_TipoLigacao_nfe() As String
		Get
			If Me.IsColumnNull("TipoLigacao_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoLigacao_nfe, "TipoLigacao_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoLigacao_nfe")
			Else
				Me.TipoLigacao_nfe = MyBase.SetByteAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_GrupoTensao_nfe() As String
		Get
			If Me.IsColumnNull("GrupoTensao_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.GrupoTensao_nfe, "GrupoTensao_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("GrupoTensao_nfe")
			Else
				Me.GrupoTensao_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_TipoAssinante_nfe() As String
		Get
			If Me.IsColumnNull("TipoAssinante_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoAssinante_nfe, "TipoAssinante_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoAssinante_nfe")
			Else
				Me.TipoAssinante_nfe = MyBase.SetByteAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Byte-typed column, even though the name suggests a collection. Only the byte helpers are
	''' used here.
	''' </summary>
	Public Overridable Property s_Anexos_nfe() As String
		Get
			If Me.IsColumnNull("Anexos_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_nfe, "Anexos_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Anexos_nfe")
			Else
				Me.Anexos_nfe = MyBase.SetByteAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Boolean column handled the same way as s_SPEDPisCofins_nfe. An empty string maps to null,
	''' not to false.
	''' </summary>
	Public Overridable Property s_NFePropria_nfe() As String
		Get
			If Me.IsColumnNull("NFePropria_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.NFePropria_nfe, "NFePropria_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NFePropria_nfe")
			Else
				Me.NFePropria_nfe = MyBase.SetBooleanAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_NumNfle_nfe() As String
		Get
			If Me.IsColumnNull("NumNfle_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNfle_nfe, "NumNfle_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumNfle_nfe")
			Else
				Me.NumNfle_nfe = MyBase.SetIntegerAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' String column. A read of a null column and a read of a column that holds an empty string
	''' cannot be told apart through this property, unless GetStringAsString changes the empty
	''' value.
	''' </summary>
	Public Overridable Property s_CodFisc_nfe() As String
		Get
			If Me.IsColumnNull("CodFisc_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodFisc_nfe, "CodFisc_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodFisc_nfe")
			Else
				Me.CodFisc_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_NumCsf_nfe() As String
		Get
			If Me.IsColumnNull("NumCsf_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCsf_nfe, "NumCsf_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumCsf_nfe")
			Else
				Me.NumCsf_nfe = MyBase.SetIntegerAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_NumApd_nfe() As String
		Get
			If Me.IsColumnNull("NumApd_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumApd_nfe, "NumApd_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumApd_nfe")
			Else
				Me.NumApd_nfe = MyBase.SetIntegerAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Boolean column. Clearing it with "" leaves it null rather than setting it to false, so code
	''' that reads the typed property must handle null separately.
	''' </summary>
	Public Overridable Property s_EnviarSPEDReinf_nfe() As String
		Get
			If Me.IsColumnNull("EnviarSPEDReinf_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.EnviarSPEDReinf_nfe, "EnviarSPEDReinf_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("EnviarSPEDReinf_nfe")
			Else
				Me.EnviarSPEDReinf_nfe = MyBase.SetBooleanAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_CodigoTtsr_nfe() As String
		Get
			If Me.IsColumnNull("CodigoTtsr_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoTtsr_nfe, "CodigoTtsr_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodigoTtsr_nfe")
			Else
				Me.CodigoTtsr_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_Obra_nfe() As String
		Get
			If Me.IsColumnNull("Obra_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_nfe, "Obra_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Obra_nfe")
			Else
				Me.Obra_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Byte column. Callers pass the numeric code as text, and the conversion is done by
	''' SetByteAsString.
	''' </summary>
	Public Overridable Property s_TipoContribuinteICMS_nfe() As String
		Get
			If Me.IsColumnNull("TipoContribuinteICMS_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoContribuinteICMS_nfe, "TipoContribuinteICMS_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoContribuinteICMS_nfe")
			Else
				Me.TipoContribuinteICMS_nfe = MyBase.SetByteAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_CodTributacaoMunicipio_nfe() As String
		Get
			If Me.IsColumnNull("CodTributacaoMunicipio_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodTributacaoMunicipio_nfe, "CodTributacaoMunicipio_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodTributacaoMunicipio_nfe")
			Else
				Me.CodTributacaoMunicipio_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_CEIObra_nfe() As String
		Get
			If Me.IsColumnNull("CEIObra_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CEIObra_nfe, "CEIObra_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CEIObra_nfe")
			Else
				Me.CEIObra_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Byte column with the same null and empty mapping as the other byte-backed wrappers.
	''' </summary>
	Public Overridable Property s_Origem_nfe() As String
		Get
			If Me.IsColumnNull("Origem_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Origem_nfe, "Origem_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Origem_nfe")
			Else
				Me.Origem_nfe = MyBase.SetByteAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Boolean column written through SetBooleanAsString. Any text other than the empty string is
	''' handed to that helper for conversion.
	''' </summary>
	Public Overridable Property s_RatearImpostosRetidos_nfe() As String
		Get
			If Me.IsColumnNull("RatearImpostosRetidos_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.RatearImpostosRetidos_nfe, "RatearImpostosRetidos_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("RatearImpostosRetidos_nfe")
			Else
				Me.RatearImpostosRetidos_nfe = MyBase.SetBooleanAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_CodigoTnrr_nfe() As String
		Get
			If Me.IsColumnNull("CodigoTnrr_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoTnrr_nfe, "CodigoTnrr_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodigoTnrr_nfe")
			Else
				Me.CodigoTnrr_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_PgtoPremiacaoREINF_nfe() As String
		Get
			If Me.IsColumnNull("PgtoPremiacaoREINF_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.PgtoPremiacaoREINF_nfe, "PgtoPremiacaoREINF_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PgtoPremiacaoREINF_nfe")
			Else
				Me.PgtoPremiacaoREINF_nfe = MyBase.SetBooleanAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' The only date column in this file. Its string form, including the date format and culture,
	''' is decided by GetDateTimeAsString and SetDateTimeAsString, so callers must pass text in the
	''' form SetDateTimeAsString accepts.
	''' </summary>
	Public Overridable Property s_DataSorteioREINF_nfe() As String
		Get
			If Me.IsColumnNull("DataSorteioREINF_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataSorteioREINF_nfe, "DataSorteioREINF_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataSorteioREINF_nfe")
			Else
				Me.DataSorteioREINF_nfe = MyBase.SetDateTimeAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Double column. The decimal separator and the number format used in both directions are set
	''' by GetDoubleAsString and SetDoubleAsString, not here.
	''' </summary>
	Public Overridable Property s_ValorPremioREINF_nfe() As String
		Get
			If Me.IsColumnNull("ValorPremioREINF_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorPremioREINF_nfe, "ValorPremioREINF_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ValorPremioREINF_nfe")
			Else
				Me.ValorPremioREINF_nfe = MyBase.SetDoubleAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_CodigoNbs_nfe() As String
		Get
			If Me.IsColumnNull("CodigoNbs_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoNbs_nfe, "CodigoNbs_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodigoNbs_nfe")
			Else
				Me.CodigoNbs_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Byte column. Like every wrapper here, it returns String.Empty for a null column rather than
	''' a default such as "0".
	''' </summary>
	Public Overridable Property s_FinalidadeNFe_nfe() As String
		Get
			If Me.IsColumnNull("FinalidadeNFe_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.FinalidadeNFe_nfe, "FinalidadeNFe_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("FinalidadeNFe_nfe")
			Else
				Me.FinalidadeNFe_nfe = MyBase.SetByteAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_TipoDebito_nfe() As String
		Get
			If Me.IsColumnNull("TipoDebito_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoDebito_nfe, "TipoDebito_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoDebito_nfe")
			Else
				Me.TipoDebito_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_TipoCredito_nfe() As String
		Get
			If Me.IsColumnNull("TipoCredito_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoCredito_nfe, "TipoCredito_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoCredito_nfe")
			Else
				Me.TipoCredito_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' String column. It is paired with the integer column behind s_NumSTCBS_nfe below, but the two
	''' are read and written independently.
	''' </summary>
	Public Overridable Property s_STCBS_nfe() As String
		Get
			If Me.IsColumnNull("STCBS_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.STCBS_nfe, "STCBS_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("STCBS_nfe")
			Else
				Me.STCBS_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' Integer column. Setting it does not touch s_STCBS_nfe, so keeping the two consistent is up
	''' to the caller.
	''' </summary>
	Public Overridable Property s_NumSTCBS_nfe() As String
		Get
			If Me.IsColumnNull("NumSTCBS_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumSTCBS_nfe, "NumSTCBS_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumSTCBS_nfe")
			Else
				Me.NumSTCBS_nfe = MyBase.SetIntegerAsString(value)
			End If
		End Set		
	End Property


	Public Overridable Property s_ClassTribCBS_nfe() As String
		Get
			If Me.IsColumnNull("ClassTribCBS_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ClassTribCBS_nfe, "ClassTribCBS_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ClassTribCBS_nfe")
			Else
				Me.ClassTribCBS_nfe = MyBase.SetStringAsString(value)
			End If
		End Set		
	End Property


	''' <summary>
	''' This is the last column wrapper. Every s_ property in the file follows the same rule: a null
	''' column reads as "", and "" writes a null.
	''' </summary>
	Public Overridable Property s_NumCTCBS_nfe() As String
		Get
			If Me.IsColumnNull("NumCTCBS_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCTCBS_nfe, "NumCTCBS_nfe"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumCTCBS_nfe")
			Else
				Me.NumCTCBS_nfe = MyBase.SetIntegerAsString(value)
			End If
		End Set		
	End Property

#Region "Where Clause"
    ''' <summary>
    ''' Lazily creates the WhereClause bound to this entity on first access. Later accesses return
    ''' the same instance, so any conditions added through it stay in place for this entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Passing Me ties the clause to this entity instance.
                _whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property
#End Region  

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same lazy, cached pattern as Where. Each entity instance has at most one AggregateClause,
    ''' created on first access.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property
#End Region	

#Region "Insert Command Methods"
	''' <summary>
	''' Builds a parameterized INSERT for QuerySource. Both the column list and the positional "?"
	''' placeholders are generated from the parameters CreateParameters adds, so their order always
	''' matches.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        
        Dim cmd As UAUADODB.Command
        cmd = New UAUADODB.CommandClass()
        
        Dim parameterListNames As StringBuilder
        parameterListNames = New StringBuilder
        
        Dim parameterList As StringBuilder
        parameterList = New StringBuilder        
		
        ' The value 1 selects a plain text command, as noted in the inline comment. The numeric
        ' literal is used in place of the enum member.
        cmd.CommandType = 1 'UAUADODB.CommandTypeEnum.adCmdText
		
        ' Must run before the loop, because the column names are read back from cmd.Parameters.
        ' With Option Strict Off, the loop variable p is taken from that collection without a
        ' compile-time check.
        Me.CreateParameters(cmd)
        
        Dim p as Parameter
        For Each p in cmd.Parameters
            parameterListNames.Append("[")
            ' Every "@" in the parameter name is removed, not only a leading one. For example,
            ' "@Obra_nfe" becomes the column [Obra_nfe].
            parameterListNames.Append(p.Name.Replace("@", ""))
            parameterListNames.Append("],")
            
            ' ADO uses positional "?" markers, so the first placeholder binds to the first
            ' parameter in the collection, the second to the second, and so on.
            parameterList.Append("?,")
        Next
				
        ' Example: with parameters @A and @B and a QuerySource of T, the text is "INSERT INTO [T]
        ' ([A],[B]) VALUES (?,?)". The ToString(0, Length - 1) calls drop the trailing comma. This
        ' needs at least one parameter, because with none, Length - 1 is -1 and
        ' StringBuilder.ToString throws ArgumentOutOfRangeException.
        cmd.CommandText = String.Format(
                "INSERT INTO [{0}] ({1}) VALUES ({2})  ",
                Me.QuerySource, 
                parameterListNames.ToString(0, parameterListNames.Length - 1),
                parameterList.ToString(0, parameterList.Length - 1)
            )
        
        ' The command is returned without a connection and without being executed. Attaching a
        ' connection and running it are left to the caller.
        Return cmd        

	End Function

#End Region

End Class
