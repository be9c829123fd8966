' Exposes each column of this entity row as a String property, so callers can read and write the
' row as text without handling nulls or typed values. Every s_ property follows one pattern. The
' getter asks IsColumnNull first and returns String.Empty for a null column; otherwise it fetches
' the field with GetField and formats it with the Get*AsString helper for that column's type. The
' setter reverses this: an empty string becomes SetColumnNull, and anything else is converted by
' the matching Set*AsString helper and assigned to the typed property of the same name without the
' s_ prefix. Both directions work on the row state held through the SqlClientEntity base, so a
' null column reads back as String.Empty.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _NotaFiscalEntTotalServico
	Inherits SqlClientEntity

#Region "Propriedades de texto p/ CodImpostoCOFINS_nfets"
	''' <summary>
	''' Text view of CodImpostoCOFINS_nfets. The column name literal appears three times below, in
	''' IsColumnNull, GetField and SetColumnNull. A rename must update all three together with the
	''' fields member, or the null test and the read would address different columns.
	''' </summary>
	Public Overridable Property s_CodImpostoCOFINS_nfets() As String
		Get
			' The null test runs before GetField, so the converter is only ever handed a field of
			' a non-null column.
			If IsColumnNull("CodImpostoCOFINS_nfets") Then
				Return String.Empty
			Else
				' GetField receives both the fields member and the column name as text.
				' GetStringAsString then turns the raw field into the returned string.
				Return GetStringAsString(GetField(fields.CodImpostoCOFINS_nfets,"CodImpostoCOFINS_nfets"))
			End If
		End Get
		Set
			' VB's = on strings treats Nothing as equal to String.Empty, so assigning either one
			' nulls the column. A string of spaces is not empty and goes on to the converter.
			If String.Empty = value Then
				SetColumnNull("CodImpostoCOFINS_nfets")
			Else
				' The converted value is written through the typed CodImpostoCOFINS_nfets property
				' rather than straight into the row, so whatever that setter does also applies to
				' text input.
				CodImpostoCOFINS_nfets = SetStringAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ CodImpostoCSSL_nfets"
	''' <summary>
	''' CSSL code column, text-typed like the one above. Through this property an empty string can
	''' never be stored: assigning "" writes null, and a later read returns "" again, so the two
	''' states look the same to callers.
	''' </summary>
	Public Overridable Property s_CodImpostoCSSL_nfets() As String
		Get
			If IsColumnNull("CodImpostoCSSL_nfets") Then
				Return String.Empty
			Else
				' Same two-step read as the COFINS code, passing the fields member and its
				' matching name literal.
				Return GetStringAsString(GetField(fields.CodImpostoCSSL_nfets,"CodImpostoCSSL_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodImpostoCSSL_nfets")
			Else
				CodImpostoCSSL_nfets = SetStringAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ CodImpostoINSS_nfets"
	''' <summary>
	''' Worked example for the INSS code: s_CodImpostoINSS_nfets = "" calls
	''' SetColumnNull("CodImpostoINSS_nfets"), and the next read takes the IsColumnNull branch and
	''' returns String.Empty.
	''' </summary>
	Public Overridable Property s_CodImpostoINSS_nfets() As String
		Get
			If IsColumnNull("CodImpostoINSS_nfets") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.CodImpostoINSS_nfets,"CodImpostoINSS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodImpostoINSS_nfets")
			Else
				CodImpostoINSS_nfets = SetStringAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ CodImpostoISS_nfets"
	''' <summary>
	''' Last of the code columns handled through GetStringAsString and SetStringAsString.
	''' </summary>
	Public Overridable Property s_CodImpostoISS_nfets() As String
		Get
			If IsColumnNull("CodImpostoISS_nfets") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.CodImpostoISS_nfets,"CodImpostoISS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodImpostoISS_nfets")
			Else
				CodImpostoISS_nfets = SetStringAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ PorcBaseCalculoISS_nfets"
	''' <summary>
	''' First numeric column. Reads format the stored value with GetDoubleAsString, and writes parse
	''' text with SetDoubleAsString. Number formatting, decimal separator handling and what happens
	''' on unparsable text are decided by those helpers, not here.
	''' </summary>
	Public Overridable Property s_PorcBaseCalculoISS_nfets() As String
		Get
			If IsColumnNull("PorcBaseCalculoISS_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcBaseCalculoISS_nfets,"PorcBaseCalculoISS_nfets"))
			End If
		End Get
		Set
			' Only the empty string (or Nothing) maps to null. "0" is not empty, so it is passed
			' to SetDoubleAsString instead of clearing the column; clearing a percentage and
			' setting it to zero are different operations.
			If String.Empty = value Then
				SetColumnNull("PorcBaseCalculoISS_nfets")
			Else
				' If SetDoubleAsString fails on bad text, the typed property is never assigned,
				' because the conversion happens first.
				PorcBaseCalculoISS_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValBaseCalculoISS_nfets"
	''' <summary>
	''' Base value for ISS. It is stored independently of the percentage above, and nothing in this
	''' property derives one from the other.
	''' </summary>
	Public Overridable Property s_ValBaseCalculoISS_nfets() As String
		Get
			If IsColumnNull("ValBaseCalculoISS_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValBaseCalculoISS_nfets,"ValBaseCalculoISS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValBaseCalculoISS_nfets")
			Else
				ValBaseCalculoISS_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ PorcBaseCalculoIRRF_nfets"
	''' <summary>
	''' IRRF percentage, converted through the same double helpers as the ISS pair.
	''' </summary>
	Public Overridable Property s_PorcBaseCalculoIRRF_nfets() As String
		Get
			If IsColumnNull("PorcBaseCalculoIRRF_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcBaseCalculoIRRF_nfets,"PorcBaseCalculoIRRF_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("PorcBaseCalculoIRRF_nfets")
			Else
				PorcBaseCalculoIRRF_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValBaseCalculoIRRF_nfets"
	''' <summary>
	''' IRRF base value. As with every property here, the getter's null branch avoids calling
	''' GetField at all for a null column.
	''' </summary>
	Public Overridable Property s_ValBaseCalculoIRRF_nfets() As String
		Get
			If IsColumnNull("ValBaseCalculoIRRF_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValBaseCalculoIRRF_nfets,"ValBaseCalculoIRRF_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValBaseCalculoIRRF_nfets")
			Else
				ValBaseCalculoIRRF_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ PorcBaseCalculoPIS_nfets"
	''' <summary>
	''' PIS percentage, same double conversion. Assigning "" here nulls only this column and leaves
	''' ValBaseCalculoPIS_nfets untouched.
	''' </summary>
	Public Overridable Property s_PorcBaseCalculoPIS_nfets() As String
		Get
			If IsColumnNull("PorcBaseCalculoPIS_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcBaseCalculoPIS_nfets,"PorcBaseCalculoPIS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("PorcBaseCalculoPIS_nfets")
			Else
				PorcBaseCalculoPIS_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValBaseCalculoPIS_nfets"
	''' <summary>
	''' PIS base value as text, formatted by GetDoubleAsString on read.
	''' </summary>
	Public Overridable Property s_ValBaseCalculoPIS_nfets() As String
		Get
			If IsColumnNull("ValBaseCalculoPIS_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValBaseCalculoPIS_nfets,"ValBaseCalculoPIS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValBaseCalculoPIS_nfets")
			Else
				ValBaseCalculoPIS_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ PorcBaseCalculoCOFINS_nfets"
	''' <summary>
	''' COFINS percentage, handled exactly like the PIS one.
	''' </summary>
	Public Overridable Property s_PorcBaseCalculoCOFINS_nfets() As String
		Get
			If IsColumnNull("PorcBaseCalculoCOFINS_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcBaseCalculoCOFINS_nfets,"PorcBaseCalculoCOFINS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("PorcBaseCalculoCOFINS_nfets")
			Else
				PorcBaseCalculoCOFINS_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValBaseCalculoCOFINS_nfets"
	''' <summary>
	''' COFINS base value. The null check, the GetField name argument and SetColumnNull must all
	''' keep naming ValBaseCalculoCOFINS_nfets.
	''' </summary>
	Public Overridable Property s_ValBaseCalculoCOFINS_nfets() As String
		Get
			If IsColumnNull("ValBaseCalculoCOFINS_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValBaseCalculoCOFINS_nfets,"ValBaseCalculoCOFINS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValBaseCalculoCOFINS_nfets")
			Else
				ValBaseCalculoCOFINS_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ PorcBaseCalculoCSSL_nfets"
	''' <summary>
	''' CSSL percentage. The column name here is spelled CSSL, while the matching count column
	''' further down is NumCimpCSLL_nfets; each property uses its own literal as it stands.
	''' </summary>
	Public Overridable Property s_PorcBaseCalculoCSSL_nfets() As String
		Get
			If IsColumnNull("PorcBaseCalculoCSSL_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcBaseCalculoCSSL_nfets,"PorcBaseCalculoCSSL_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("PorcBaseCalculoCSSL_nfets")
			Else
				PorcBaseCalculoCSSL_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValBaseCalculoCSSL_nfets"
	''' <summary>
	''' CSSL base value through the double helpers.
	''' </summary>
	Public Overridable Property s_ValBaseCalculoCSSL_nfets() As String
		Get
			If IsColumnNull("ValBaseCalculoCSSL_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValBaseCalculoCSSL_nfets,"ValBaseCalculoCSSL_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValBaseCalculoCSSL_nfets")
			Else
				ValBaseCalculoCSSL_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ PorcBaseCalculoINSS_nfets"
	''' <summary>
	''' INSS percentage, separate from the additional INSS percentage columns near the end of the
	''' file.
	''' </summary>
	Public Overridable Property s_PorcBaseCalculoINSS_nfets() As String
		Get
			If IsColumnNull("PorcBaseCalculoINSS_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcBaseCalculoINSS_nfets,"PorcBaseCalculoINSS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("PorcBaseCalculoINSS_nfets")
			Else
				PorcBaseCalculoINSS_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValBaseCalculoINSS_nfets"
	''' <summary>
	''' INSS base value, same double round trip.
	''' </summary>
	Public Overridable Property s_ValBaseCalculoINSS_nfets() As String
		Get
			If IsColumnNull("ValBaseCalculoINSS_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValBaseCalculoINSS_nfets,"ValBaseCalculoINSS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValBaseCalculoINSS_nfets")
			Else
				ValBaseCalculoINSS_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValParcDeduzirIRRF_nfets"
	''' <summary>
	''' IRRF deduction amount, also stored through the double helpers. An empty input clears it
	''' rather than writing zero.
	''' </summary>
	Public Overridable Property s_ValParcDeduzirIRRF_nfets() As String
		Get
			If IsColumnNull("ValParcDeduzirIRRF_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValParcDeduzirIRRF_nfets,"ValParcDeduzirIRRF_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValParcDeduzirIRRF_nfets")
			Else
				ValParcDeduzirIRRF_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValBasePisCredito_nfets"
	''' <summary>
	''' PIS credit base, double-typed like the calculation bases above.
	''' </summary>
	Public Overridable Property s_ValBasePisCredito_nfets() As String
		Get
			If IsColumnNull("ValBasePisCredito_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValBasePisCredito_nfets,"ValBasePisCredito_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValBasePisCredito_nfets")
			Else
				ValBasePisCredito_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValPisCredito_nfets"
	''' <summary>
	''' PIS credit value. It is independent of the credit base, since no code here computes one from
	''' the other.
	''' </summary>
	Public Overridable Property s_ValPisCredito_nfets() As String
		Get
			If IsColumnNull("ValPisCredito_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValPisCredito_nfets,"ValPisCredito_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValPisCredito_nfets")
			Else
				ValPisCredito_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValBaseCofinsCredito_nfets"
	''' <summary>
	''' COFINS credit base, same double conversion.
	''' </summary>
	Public Overridable Property s_ValBaseCofinsCredito_nfets() As String
		Get
			If IsColumnNull("ValBaseCofinsCredito_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValBaseCofinsCredito_nfets,"ValBaseCofinsCredito_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValBaseCofinsCredito_nfets")
			Else
				ValBaseCofinsCredito_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValCofinsCredito_nfets"
	''' <summary>
	''' COFINS credit value, last of the double-typed credit columns.
	''' </summary>
	Public Overridable Property s_ValCofinsCredito_nfets() As String
		Get
			If IsColumnNull("ValCofinsCredito_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValCofinsCredito_nfets,"ValCofinsCredito_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValCofinsCredito_nfets")
			Else
				ValCofinsCredito_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ NumCimpISS_nfets"
	''' <summary>
	''' Start of the integer-typed columns, which convert with GetIntegerAsString and
	''' SetIntegerAsString. Whether text such as "1.5" or an out-of-range number is accepted depends
	''' on SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_NumCimpISS_nfets() As String
		Get
			If IsColumnNull("NumCimpISS_nfets") Then
				Return String.Empty
			Else
				' Reached only for a non-null column, so GetIntegerAsString always receives a
				' stored value.
				Return GetIntegerAsString(GetField(fields.NumCimpISS_nfets,"NumCimpISS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("NumCimpISS_nfets")
			Else
				' An empty string never reaches SetIntegerAsString; it is diverted to
				' SetColumnNull just above.
				NumCimpISS_nfets = SetIntegerAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ NumCimpIRRF_nfets"
	''' <summary>
	''' IRRF counterpart of the ISS number column, same integer helpers.
	''' </summary>
	Public Overridable Property s_NumCimpIRRF_nfets() As String
		Get
			If IsColumnNull("NumCimpIRRF_nfets") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumCimpIRRF_nfets,"NumCimpIRRF_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("NumCimpIRRF_nfets")
			Else
				NumCimpIRRF_nfets = SetIntegerAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ NumCimpPIS_nfets"
	''' <summary>
	''' PIS number column, integer-typed.
	''' </summary>
	Public Overridable Property s_NumCimpPIS_nfets() As String
		Get
			If IsColumnNull("NumCimpPIS_nfets") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumCimpPIS_nfets,"NumCimpPIS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("NumCimpPIS_nfets")
			Else
				NumCimpPIS_nfets = SetIntegerAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ NumCimpCOFINS_nfets"
	''' <summary>
	''' COFINS number column, integer-typed.
	''' </summary>
	Public Overridable Property s_NumCimpCOFINS_nfets() As String
		Get
			If IsColumnNull("NumCimpCOFINS_nfets") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumCimpCOFINS_nfets,"NumCimpCOFINS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("NumCimpCOFINS_nfets")
			Else
				NumCimpCOFINS_nfets = SetIntegerAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ NumCimpCSLL_nfets"
	''' <summary>
	''' This column is spelled CSLL, unlike the CSSL percentage and base columns, and its literal
	''' must match the fields member exactly.
	''' </summary>
	Public Overridable Property s_NumCimpCSLL_nfets() As String
		Get
			If IsColumnNull("NumCimpCSLL_nfets") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumCimpCSLL_nfets,"NumCimpCSLL_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("NumCimpCSLL_nfets")
			Else
				NumCimpCSLL_nfets = SetIntegerAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ NumCimpINSS_nfets"
	''' <summary>
	''' INSS number column, last of the integer-typed group.
	''' </summary>
	Public Overridable Property s_NumCimpINSS_nfets() As String
		Get
			If IsColumnNull("NumCimpINSS_nfets") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.NumCimpINSS_nfets,"NumCimpINSS_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("NumCimpINSS_nfets")
			Else
				NumCimpINSS_nfets = SetIntegerAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ OrigemBaseCalcINSSAdicional_nfets"
	''' <summary>
	''' Converted through GetByteAsString and SetByteAsString rather than the integer helpers, so
	''' valid input is decided by the Byte helper.
	''' </summary>
	Public Overridable Property s_OrigemBaseCalcINSSAdicional_nfets() As String
		Get
			If IsColumnNull("OrigemBaseCalcINSSAdicional_nfets") Then
				Return String.Empty
			Else
				' The fields member and the name literal both say
				' OrigemBaseCalcINSSAdicional_nfets; keep them aligned with the null check above.
				Return GetByteAsString(GetField(fields.OrigemBaseCalcINSSAdicional_nfets,"OrigemBaseCalcINSSAdicional_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("OrigemBaseCalcINSSAdicional_nfets")
			Else
				OrigemBaseCalcINSSAdicional_nfets = SetByteAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ PorcBaseCalculoINSSAdicional_nfets"
	''' <summary>
	''' Percentage for the additional INSS base, back to the double helpers.
	''' </summary>
	Public Overridable Property s_PorcBaseCalculoINSSAdicional_nfets() As String
		Get
			If IsColumnNull("PorcBaseCalculoINSSAdicional_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcBaseCalculoINSSAdicional_nfets,"PorcBaseCalculoINSSAdicional_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("PorcBaseCalculoINSSAdicional_nfets")
			Else
				PorcBaseCalculoINSSAdicional_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ PorcINSSAdicional_nfets"
	''' <summary>
	''' Additional INSS rate, double-typed.
	''' </summary>
	Public Overridable Property s_PorcINSSAdicional_nfets() As String
		Get
			If IsColumnNull("PorcINSSAdicional_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.PorcINSSAdicional_nfets,"PorcINSSAdicional_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("PorcINSSAdicional_nfets")
			Else
				PorcINSSAdicional_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ DeduzirNfINSSAdicional_nfets"
	''' <summary>
	''' Boolean column. Because empty text maps to null, this string view carries three states: null
	''' (read as ""), plus the two values GetBooleanAsString produces.
	''' </summary>
	Public Overridable Property s_DeduzirNfINSSAdicional_nfets() As String
		Get
			If IsColumnNull("DeduzirNfINSSAdicional_nfets") Then
				Return String.Empty
			Else
				' GetBooleanAsString decides how true and false are spelled on read, and
				' SetBooleanAsString must accept that spelling for a read value to write back
				' unchanged.
				Return GetBooleanAsString(GetField(fields.DeduzirNfINSSAdicional_nfets,"DeduzirNfINSSAdicional_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DeduzirNfINSSAdicional_nfets")
			Else
				' Any non-empty text, including text that is not a recognised boolean, is handed
				' to SetBooleanAsString. Its handling of such text is not decided here.
				DeduzirNfINSSAdicional_nfets = SetBooleanAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ TipoINSSAdicional_nfets"
	''' <summary>
	''' Another Byte-typed column, converted like the origin column above.
	''' </summary>
	Public Overridable Property s_TipoINSSAdicional_nfets() As String
		Get
			If IsColumnNull("TipoINSSAdicional_nfets") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.TipoINSSAdicional_nfets,"TipoINSSAdicional_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("TipoINSSAdicional_nfets")
			Else
				TipoINSSAdicional_nfets = SetByteAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValINSSAdicional_nfets"
	''' <summary>
	''' Additional INSS value, double-typed.
	''' </summary>
	Public Overridable Property s_ValINSSAdicional_nfets() As String
		Get
			If IsColumnNull("ValINSSAdicional_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValINSSAdicional_nfets,"ValINSSAdicional_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValINSSAdicional_nfets")
			Else
				ValINSSAdicional_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ValBaseCalculoINSSAdicional_nfets"
	''' <summary>
	''' Additional INSS base value, last double-typed column in this file.
	''' </summary>
	Public Overridable Property s_ValBaseCalculoINSSAdicional_nfets() As String
		Get
			If IsColumnNull("ValBaseCalculoINSSAdicional_nfets") Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValBaseCalculoINSSAdicional_nfets,"ValBaseCalculoINSSAdicional_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ValBaseCalculoINSSAdicional_nfets")
			Else
				ValBaseCalculoINSSAdicional_nfets = SetDoubleAsString(value)
			End If
		End Set
	End Property
#End Region

#Region "Propriedades de texto p/ ISSPossuiDiferencaXML_nfets"
	''' <summary>
	''' Second boolean column, with the same three states as DeduzirNfINSSAdicional_nfets: null,
	''' true and false.
	''' </summary>
	Public Overridable Property s_ISSPossuiDiferencaXML_nfets() As String
		Get
			If IsColumnNull("ISSPossuiDiferencaXML_nfets") Then
				Return String.Empty
			Else
				Return GetBooleanAsString(GetField(fields.ISSPossuiDiferencaXML_nfets,"ISSPossuiDiferencaXML_nfets"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ISSPossuiDiferencaXML_nfets")
			Else
				' Writes go through the typed ISSPossuiDiferencaXML_nfets property, as every other
				' setter here does with its own column.
				ISSPossuiDiferencaXML_nfets = SetBooleanAsString(value)
			End If
		End Set
	End Property
#End Region

End Class
