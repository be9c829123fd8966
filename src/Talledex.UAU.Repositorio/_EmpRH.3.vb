' Exposes each column of the _EmpRH row as a String property, so numeric, byte, boolean, date and
' text columns can all be read and written as plain text. Every s_ property uses the same steps.
' The getter asks IsColumnNull by column name first and returns String.Empty for a null column.
' Otherwise it reads the value through GetField and converts it with a helper matched to the
' column's type. The setter reverses this: empty text nulls the column through SetColumnNull, and
' any other text goes through the matching SetXAsString helper into the typed property with the
' same name minus the s_ prefix.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _EmpRH
	Inherits SqlClientEntity

	''' <summary>
	''' Text view of the Double column PorcSESCOOP_erh. The same Double pattern is repeated for
	''' PorcOutros, PorcTerc, PorcSAT, PorcINSSEmp, PorcMultaFGTS and PorcFAP.
	''' </summary>
	Public Overridable Property s_PorcSESCOOP_erh() As String
		Get
			' The null test comes before GetField, so the conversion helper is only ever handed a
			' non-null value.
			If IsColumnNull("PorcSESCOOP_erh") Then
				Return String.Empty
			Else
				' GetField receives both the fields member and the column name string. The string
				' must stay identical to the names passed to IsColumnNull and SetColumnNull, or
				' the null check and the read would look at different columns.
				Return GetDoubleAsString(GetField(fields.PorcSESCOOP_erh, "PorcSESCOOP_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's string = operator treats Nothing as equal to String.Empty, so assigning Nothing
			' also nulls the column. Text of only spaces is not empty, so it skips this branch and
			' goes to the conversion helper.
			If String.Empty = Value Then
				SetColumnNull("PorcSESCOOP_erh")
			Else
				' The value is stored through the typed property PorcSESCOOP_erh, not by writing
				' the field directly. Whatever that property does on assignment therefore applies
				' to text input as well.
				PorcSESCOOP_erh = SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte-typed column exposed as text through GetByteAsString and SetByteAsString. The same
	''' pairing is used for PisPasep, PorteEmp, MesComercial, Tipo and TipoContabil.
	''' </summary>
	Public Overridable Property s_PartcPAT_erh() As String
		Get
			If IsColumnNull("PartcPAT_erh") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.PartcPAT_erh, "PartcPAT_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			' Empty text means null here, not zero. Reading the value back after this assignment
			' gives String.Empty, not "0".
			If String.Empty = Value Then
				SetColumnNull("PartcPAT_erh")
			Else
				PartcPAT_erh = SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Short-typed column. NumeroBancoFGTS_erh and BancoFGTS_erh are separate columns with separate
	''' null flags, and nothing in this class copies one into the other.
	''' </summary>
	Public Overridable Property s_NumeroBancoFGTS_erh() As String
		Get
			If IsColumnNull("NumeroBancoFGTS_erh") Then
				Return String.Empty
			Else
				Return GetShortAsString(GetField(fields.NumeroBancoFGTS_erh, "NumeroBancoFGTS_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("NumeroBancoFGTS_erh")
			Else
				NumeroBancoFGTS_erh = SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns, null and an empty string collapse into one state. The getter shows both as
	''' String.Empty, and the setter turns empty text into null, so this property can never store an
	''' empty string in the column.
	''' </summary>
	Public Overridable Property s_ContaBancoFGTS_erh() As String
		Get
			If IsColumnNull("ContaBancoFGTS_erh") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.ContaBancoFGTS_erh, "ContaBancoFGTS_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("ContaBancoFGTS_erh")
			Else
				' SetStringAsString still runs on non-empty text, so text columns go through the
				' same helper call as the typed ones.
				ContaBancoFGTS_erh = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' BancoFGTS_erh uses the same Short helpers as NumeroBancoFGTS_erh. Changing the column type
	''' means changing the helpers in both the getter and the setter together.
	''' </summary>
	Public Overridable Property s_BancoFGTS_erh() As String
		Get
			If IsColumnNull("BancoFGTS_erh") Then
				Return String.Empty
			Else
				Return GetShortAsString(GetField(fields.BancoFGTS_erh, "BancoFGTS_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("BancoFGTS_erh")
			Else
				BancoFGTS_erh = SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' AgenciaFGTS_erh is a text column, unlike the Short bank columns above, so its value goes
	''' through the String helpers.
	''' </summary>
	Public Overridable Property s_AgenciaFGTS_erh() As String
		Get
			If IsColumnNull("AgenciaFGTS_erh") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.AgenciaFGTS_erh, "AgenciaFGTS_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("AgenciaFGTS_erh")
			Else
				AgenciaFGTS_erh = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Worked example: assigning "" to s_PorcOutros_erh calls SetColumnNull("PorcOutros_erh"). The
	''' next read then finds IsColumnNull true and returns String.Empty, never reaching
	''' GetDoubleAsString.
	''' </summary>
	Public Overridable Property s_PorcOutros_erh() As String
		Get
			If IsColumnNull("PorcOutros_erh") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcOutros_erh, "PorcOutros_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("PorcOutros_erh")
			Else
				PorcOutros_erh = SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' PisPasep_erh is Byte-typed, so any text assigned here passes through SetByteAsString before
	''' reaching the typed property.
	''' </summary>
	Public Overridable Property s_PisPasep_erh() As String
		Get
			If IsColumnNull("PisPasep_erh") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.PisPasep_erh, "PisPasep_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("PisPasep_erh")
			Else
				PisPasep_erh = SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' PorteEmp_erh follows the Byte pattern. Empty text clears it to null rather than storing a
	''' value.
	''' </summary>
	Public Overridable Property s_PorteEmp_erh() As String
		Get
			If IsColumnNull("PorteEmp_erh") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.PorteEmp_erh, "PorteEmp_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("PorteEmp_erh")
			Else
				PorteEmp_erh = SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer-typed column. CodPesResp, CodPesDir, NumBrr, NumLogr, NatDeclarante,
	''' CodPesRespFolha, NumProcFAP, NumProcRAT and IndContribuicao all share this Integer pattern.
	''' </summary>
	Public Overridable Property s_CodPesResp_erh() As String
		Get
			If IsColumnNull("CodPesResp_erh") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.CodPesResp_erh, "CodPesResp_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CodPesResp_erh")
			Else
				CodPesResp_erh = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' CodPesDir_erh is a column separate from CodPesResp_erh. Setting one property leaves the
	''' other untouched.
	''' </summary>
	Public Overridable Property s_CodPesDir_erh() As String
		Get
			If IsColumnNull("CodPesDir_erh") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.CodPesDir_erh, "CodPesDir_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CodPesDir_erh")
			Else
				CodPesDir_erh = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' PorcTerc_erh is a Double column. Each percentage column in this class has its own null flag
	''' and is cleared independently.
	''' </summary>
	Public Overridable Property s_PorcTerc_erh() As String
		Get
			If IsColumnNull("PorcTerc_erh") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcTerc_erh, "PorcTerc_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("PorcTerc_erh")
			Else
				PorcTerc_erh = SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Reads of PorcSAT_erh skip GetField entirely while the column is null.
	''' </summary>
	Public Overridable Property s_PorcSAT_erh() As String
		Get
			If IsColumnNull("PorcSAT_erh") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcSAT_erh, "PorcSAT_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("PorcSAT_erh")
			Else
				PorcSAT_erh = SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' CodEmpRE_erh and CodEmpSeqRE_erh are both text columns here, not numbers. Their values
	''' therefore pass through GetStringAsString and SetStringAsString unchanged in type.
	''' </summary>
	Public Overridable Property s_CodEmpRE_erh() As String
		Get
			If IsColumnNull("CodEmpRE_erh") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.CodEmpRE_erh, "CodEmpRE_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CodEmpRE_erh")
			Else
				CodEmpRE_erh = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' As with the other text columns, an empty string cannot be stored in CodEmpSeqRE_erh. It
	''' becomes null.
	''' </summary>
	Public Overridable Property s_CodEmpSeqRE_erh() As String
		Get
			If IsColumnNull("CodEmpSeqRE_erh") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.CodEmpSeqRE_erh, "CodEmpSeqRE_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CodEmpSeqRE_erh")
			Else
				CodEmpSeqRE_erh = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' MesComercial_erh uses the Byte helpers. Empty text nulls it instead of storing zero.
	''' </summary>
	Public Overridable Property s_MesComercial_erh() As String
		Get
			If IsColumnNull("MesComercial_erh") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.MesComercial_erh, "MesComercial_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("MesComercial_erh")
			Else
				MesComercial_erh = SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' PorcINSSEmp_erh is another Double column with the same null-to-empty mapping as the other
	''' percentages.
	''' </summary>
	Public Overridable Property s_PorcINSSEmp_erh() As String
		Get
			If IsColumnNull("PorcINSSEmp_erh") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcINSSEmp_erh, "PorcINSSEmp_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("PorcINSSEmp_erh")
			Else
				PorcINSSEmp_erh = SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' MatINSS_erh is kept as text through the String helpers, so its value is not converted to a
	''' number in either direction.
	''' </summary>
	Public Overridable Property s_MatINSS_erh() As String
		Get
			If IsColumnNull("MatINSS_erh") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.MatINSS_erh, "MatINSS_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("MatINSS_erh")
			Else
				MatINSS_erh = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For PorcMultaFGTS_erh, blank input removes the value, leaving the column null, rather than
	''' setting it to zero.
	''' </summary>
	Public Overridable Property s_PorcMultaFGTS_erh() As String
		Get
			If IsColumnNull("PorcMultaFGTS_erh") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcMultaFGTS_erh, "PorcMultaFGTS_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("PorcMultaFGTS_erh")
			Else
				PorcMultaFGTS_erh = SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' CodNatJur_erh and CodAtvEco_erh are text columns. Empty input nulls them.
	''' </summary>
	Public Overridable Property s_CodNatJur_erh() As String
		Get
			If IsColumnNull("CodNatJur_erh") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.CodNatJur_erh, "CodNatJur_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CodNatJur_erh")
			Else
				CodNatJur_erh = SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodAtvEco_erh() As String
		Get
			If IsColumnNull("CodAtvEco_erh") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.CodAtvEco_erh, "CodAtvEco_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CodAtvEco_erh")
			Else
				CodAtvEco_erh = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' EmpresaMatriz_erh is Short-typed, like the FGTS bank columns.
	''' </summary>
	Public Overridable Property s_EmpresaMatriz_erh() As String
		Get
			If IsColumnNull("EmpresaMatriz_erh") Then
				Return String.Empty
			Else
				Return GetShortAsString(GetField(fields.EmpresaMatriz_erh, "EmpresaMatriz_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("EmpresaMatriz_erh")
			Else
				EmpresaMatriz_erh = SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Worked example: assigning "3" to s_Tipo_erh sends "3" through SetByteAsString and assigns
	''' the result to Tipo_erh. Assigning "" instead calls SetColumnNull("Tipo_erh").
	''' </summary>
	Public Overridable Property s_Tipo_erh() As String
		Get
			If IsColumnNull("Tipo_erh") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.Tipo_erh, "Tipo_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("Tipo_erh")
			Else
				Tipo_erh = SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' TipoContabil_erh is a separate Byte column from Tipo_erh, and each has its own null state.
	''' </summary>
	Public Overridable Property s_TipoContabil_erh() As String
		Get
			If IsColumnNull("TipoContabil_erh") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.TipoContabil_erh, "TipoContabil_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("TipoContabil_erh")
			Else
				TipoContabil_erh = SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' NomeAgFGTS_erh and NumEndFGTS_erh are text columns, while NumBrrFGTS_erh and NumLogrFGTS_erh
	''' below are Integer columns. Each uses the helpers that match its own type.
	''' </summary>
	Public Overridable Property s_NomeAgFGTS_erh() As String
		Get
			If IsColumnNull("NomeAgFGTS_erh") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.NomeAgFGTS_erh, "NomeAgFGTS_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("NomeAgFGTS_erh")
			Else
				NomeAgFGTS_erh = SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEndFGTS_erh() As String
		Get
			If IsColumnNull("NumEndFGTS_erh") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.NumEndFGTS_erh, "NumEndFGTS_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("NumEndFGTS_erh")
			Else
				NumEndFGTS_erh = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' NumBrrFGTS_erh goes through the Integer helpers, so text assigned here is converted before
	''' storage.
	''' </summary>
	Public Overridable Property s_NumBrrFGTS_erh() As String
		Get
			If IsColumnNull("NumBrrFGTS_erh") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumBrrFGTS_erh, "NumBrrFGTS_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("NumBrrFGTS_erh")
			Else
				NumBrrFGTS_erh = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumLogrFGTS_erh() As String
		Get
			If IsColumnNull("NumLogrFGTS_erh") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumLogrFGTS_erh, "NumLogrFGTS_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("NumLogrFGTS_erh")
			Else
				NumLogrFGTS_erh = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' NatDeclarante_erh follows the Integer pattern with empty meaning null.
	''' </summary>
	Public Overridable Property s_NatDeclarante_erh() As String
		Get
			If IsColumnNull("NatDeclarante_erh") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NatDeclarante_erh, "NatDeclarante_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("NatDeclarante_erh")
			Else
				NatDeclarante_erh = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' CodPesRespFolha_erh is a column distinct from CodPesResp_erh and is set independently of it.
	''' </summary>
	Public Overridable Property s_CodPesRespFolha_erh() As String
		Get
			If IsColumnNull("CodPesRespFolha_erh") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.CodPesRespFolha_erh, "CodPesRespFolha_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CodPesRespFolha_erh")
			Else
				CodPesRespFolha_erh = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean column with three visible states: null reads as String.Empty, otherwise
	''' GetBooleanAsString supplies the text. Empty input nulls the column rather than storing
	''' False.
	''' </summary>
	Public Overridable Property s_CentralizarFGTS_erh() As String
		Get
			If IsColumnNull("CentralizarFGTS_erh") Then
				Return String.Empty
			Else
				Return GetBooleanAsString(GetField(fields.CentralizarFGTS_erh, "CentralizarFGTS_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CentralizarFGTS_erh")
			Else
				CentralizarFGTS_erh = SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' DateTime column. DataMesFolha_erh, DataUltMes_erh and DataAprovMesFolha_erh each have their
	''' own column, and nothing here keeps them in any order relative to one another.
	''' </summary>
	Public Overridable Property s_DataMesFolha_erh() As String
		Get
			If IsColumnNull("DataMesFolha_erh") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(fields.DataMesFolha_erh, "DataMesFolha_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("DataMesFolha_erh")
			Else
				DataMesFolha_erh = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' DataUltMes_erh follows the DateTime pattern. A blank assignment clears the date to null.
	''' </summary>
	Public Overridable Property s_DataUltMes_erh() As String
		Get
			If IsColumnNull("DataUltMes_erh") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(fields.DataUltMes_erh, "DataUltMes_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("DataUltMes_erh")
			Else
				DataUltMes_erh = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' UsrAprovMesFolha_erh and DataAprovMesFolha_erh are set separately. Assigning one leaves the
	''' other as it was, so callers must update both themselves.
	''' </summary>
	Public Overridable Property s_UsrAprovMesFolha_erh() As String
		Get
			If IsColumnNull("UsrAprovMesFolha_erh") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.UsrAprovMesFolha_erh, "UsrAprovMesFolha_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("UsrAprovMesFolha_erh")
			Else
				UsrAprovMesFolha_erh = SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAprovMesFolha_erh() As String
		Get
			If IsColumnNull("DataAprovMesFolha_erh") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(fields.DataAprovMesFolha_erh, "DataAprovMesFolha_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("DataAprovMesFolha_erh")
			Else
				DataAprovMesFolha_erh = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' PorcFAP_erh is a Double column, while NumProcFAP_erh and NumProcRAT_erh that follow are
	''' Integer columns.
	''' </summary>
	Public Overridable Property s_PorcFAP_erh() As String
		Get
			If IsColumnNull("PorcFAP_erh") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcFAP_erh, "PorcFAP_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("PorcFAP_erh")
			Else
				PorcFAP_erh = SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProcFAP_erh() As String
		Get
			If IsColumnNull("NumProcFAP_erh") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumProcFAP_erh, "NumProcFAP_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("NumProcFAP_erh")
			Else
				NumProcFAP_erh = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' NumProcRAT_erh follows the Integer pattern and is independent of NumProcFAP_erh.
	''' </summary>
	Public Overridable Property s_NumProcRAT_erh() As String
		Get
			If IsColumnNull("NumProcRAT_erh") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumProcRAT_erh, "NumProcRAT_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("NumProcRAT_erh")
			Else
				NumProcRAT_erh = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' CodTercsSusp_erh is a text column, so an empty value collapses to null like the other text
	''' columns.
	''' </summary>
	Public Overridable Property s_CodTercsSusp_erh() As String
		Get
			If IsColumnNull("CodTercsSusp_erh") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.CodTercsSusp_erh, "CodTercsSusp_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("CodTercsSusp_erh")
			Else
				CodTercsSusp_erh = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' IndContribuicao_erh is the last Integer column. Its getter and setter follow the same
	''' null-to-empty mapping as every property above.
	''' </summary>
	Public Overridable Property s_IndContribuicao_erh() As String
		Get
			If IsColumnNull("IndContribuicao_erh") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.IndContribuicao_erh, "IndContribuicao_erh"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull("IndContribuicao_erh")
			Else
				IndContribuicao_erh = SetIntegerAsString(Value)
			End If
		End Set
	End Property

End Class
