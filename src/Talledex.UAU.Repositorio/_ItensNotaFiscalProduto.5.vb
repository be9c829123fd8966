' Gives text access to the columns of the row held by this SqlClientEntity subclass through s_
' prefixed string properties. Every property has the same shape. The getter checks the column for
' database null by name and returns an empty string; otherwise it reads the typed value through
' GetField and formats it with a Get…AsString helper. The setter turns an empty string into
' SetColumnNull; any other text goes through a Set…AsString helper into the typed property of the
' same name without the s_ prefix. The four ValTot columns have no setter, so they can only be
' read as text.
Imports System
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscalProduto
	Inherits SqlClientEntity

#Region " Propriedades de Mapeamento do Campo ValIsentaIPIFrete_infp "

	''' <summary>
	''' Every settable property below follows this pattern. The column name literal appears three
	''' times: in the null check, in GetField and in SetColumnNull. Renaming a column means changing
	''' all three together, or the null check and the read would look at different columns.
	''' </summary>
	Public Overridable Property s_ValIsentaIPIFrete_infp As String
		Get
			' The null check comes first so the Double formatter on the next line is never handed
			' a database null. An unset column therefore reads as an empty string rather than as
			' any number, and callers can tell a blank value apart from 0.
			If Me.IsColumnNull("ValIsentaIPIFrete_infp") Then
				Return String.Empty
			End If
			' GetField receives both the identifier from fields and the matching column name. The
			' typed value it returns is turned into text by GetDoubleAsString, so that helper
			' alone decides the number format callers see.
			Return GetDoubleAsString(GetField(fields.ValIsentaIPIFrete_infp, "ValIsentaIPIFrete_infp"))
		End Get
		Set(value As String)
			' Visual Basic string equality treats Nothing as equal to an empty string, so both ""
			' and Nothing take this branch and null the column. A value made only of spaces, such
			' as " ", is not empty and goes on to the conversion instead.
			If String.Empty = value Then
				' Round trip: after setting "" the getter's IsColumnNull check is true, so reading
				' s_ValIsentaIPIFrete_infp returns "" again. Empty text and database null behave
				' as one value in both directions.
				SetColumnNull("ValIsentaIPIFrete_infp")
			Else
				' Non-empty text is converted by SetDoubleAsString and then assigned to the typed
				' property. How text such as "abc" or "1,5" is treated depends on that helper and
				' the typed setter, since this property adds no checks of its own.
				ValIsentaIPIFrete_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValBaseIPISeguro_infp "

	''' <summary>
	''' Same empty-to-null and null-to-empty mapping, applied to the ValBaseIPISeguro_infp column
	''' and its Double conversion.
	''' </summary>
	Public Overridable Property s_ValBaseIPISeguro_infp As String
		Get
			If Me.IsColumnNull("ValBaseIPISeguro_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValBaseIPISeguro_infp, "ValBaseIPISeguro_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValBaseIPISeguro_infp")
			Else
				ValBaseIPISeguro_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValIPISeguro_infp "

	''' <summary>
	''' The setter touches only its own column name and typed property. Writing a value here changes
	''' no other column in this class, including the ValTot totals further down.
	''' </summary>
	Public Overridable Property s_ValIPISeguro_infp As String
		Get
			If Me.IsColumnNull("ValIPISeguro_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValIPISeguro_infp, "ValIPISeguro_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValIPISeguro_infp")
			Else
				ValIPISeguro_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValOutrasIPISeguro_infp "

	''' <summary>
	''' Like the other Double columns, a cleared value reads back as "" rather than as zero. Code
	''' that sums these strings must handle the empty case before converting.
	''' </summary>
	Public Overridable Property s_ValOutrasIPISeguro_infp As String
		Get
			If Me.IsColumnNull("ValOutrasIPISeguro_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValOutrasIPISeguro_infp, "ValOutrasIPISeguro_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValOutrasIPISeguro_infp")
			Else
				ValOutrasIPISeguro_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValIsentaIPISeguro_infp "

	''' <summary>
	''' Same Double mapping for ValIsentaIPISeguro_infp. The name literal must match the fields
	''' identifier used in GetField.
	''' </summary>
	Public Overridable Property s_ValIsentaIPISeguro_infp As String
		Get
			If Me.IsColumnNull("ValIsentaIPISeguro_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValIsentaIPISeguro_infp, "ValIsentaIPISeguro_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValIsentaIPISeguro_infp")
			Else
				ValIsentaIPISeguro_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValBaseIPIDespAcess_infp "

	''' <summary>
	''' Double column for the DespAcess group. Its get and set steps are identical to the Frete and
	''' Seguro properties above.
	''' </summary>
	Public Overridable Property s_ValBaseIPIDespAcess_infp As String
		Get
			If Me.IsColumnNull("ValBaseIPIDespAcess_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValBaseIPIDespAcess_infp, "ValBaseIPIDespAcess_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValBaseIPIDespAcess_infp")
			Else
				ValBaseIPIDespAcess_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValIPIDespAcess_infp "

	''' <summary>
	''' Clearing this property nulls ValIPIDespAcess_infp; it does not write 0. A later read returns
	''' "".
	''' </summary>
	Public Overridable Property s_ValIPIDespAcess_infp As String
		Get
			If Me.IsColumnNull("ValIPIDespAcess_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValIPIDespAcess_infp, "ValIPIDespAcess_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValIPIDespAcess_infp")
			Else
				ValIPIDespAcess_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValOutrasIPIDespAcess_infp "

	''' <summary>
	''' Same pattern; only the column name and the fields identifier differ from its neighbours.
	''' </summary>
	Public Overridable Property s_ValOutrasIPIDespAcess_infp As String
		Get
			If Me.IsColumnNull("ValOutrasIPIDespAcess_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValOutrasIPIDespAcess_infp, "ValOutrasIPIDespAcess_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValOutrasIPIDespAcess_infp")
			Else
				ValOutrasIPIDespAcess_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValIsentaIPIDespAcess_infp "

	''' <summary>
	''' Last settable property of the DespAcess group. An empty string or Nothing nulls the column.
	''' </summary>
	Public Overridable Property s_ValIsentaIPIDespAcess_infp As String
		Get
			If Me.IsColumnNull("ValIsentaIPIDespAcess_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValIsentaIPIDespAcess_infp, "ValIsentaIPIDespAcess_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValIsentaIPIDespAcess_infp")
			Else
				ValIsentaIPIDespAcess_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValTotBaseIPI_infp "

	''' <summary>
	''' Read-only: there is no setter, so text can never be written to ValTotBaseIPI_infp through
	''' this layer. The getter still returns "" when the column is null.
	''' </summary>
	Public Overridable ReadOnly Property s_ValTotBaseIPI_infp As String
		Get
			If Me.IsColumnNull("ValTotBaseIPI_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValTotBaseIPI_infp, "ValTotBaseIPI_infp"))
		End Get
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValTotIPI_infp "

	''' <summary>
	''' Read-only like the other ValTot properties, with the same null check before formatting
	''' through GetDoubleAsString.
	''' </summary>
	Public Overridable ReadOnly Property s_ValTotIPI_infp As String
		Get
			If Me.IsColumnNull("ValTotIPI_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValTotIPI_infp, "ValTotIPI_infp"))
		End Get
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValTotOutrasIPI_infp "

	''' <summary>
	''' No setter. Assigning this property is a compile error, so any change to the column has to go
	''' through other members of the class.
	''' </summary>
	Public Overridable ReadOnly Property s_ValTotOutrasIPI_infp As String
		Get
			If Me.IsColumnNull("ValTotOutrasIPI_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValTotOutrasIPI_infp, "ValTotOutrasIPI_infp"))
		End Get
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValTotIsentaIPI_infp "

	''' <summary>
	''' Last of the four read-only totals, and it follows the same null-to-empty rule.
	''' </summary>
	Public Overridable ReadOnly Property s_ValTotIsentaIPI_infp As String
		Get
			If Me.IsColumnNull("ValTotIsentaIPI_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValTotIsentaIPI_infp, "ValTotIsentaIPI_infp"))
		End Get
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo NumMscPlc_infp "

	''' <summary>
	''' Short-typed column. Text is formatted by GetShortAsString and parsed by SetShortAsString.
	''' Input above 32767, such as "40000", does not fit a Short, and what happens to it depends on
	''' that helper rather than on this property.
	''' </summary>
	Public Overridable Property s_NumMscPlc_infp As String
		Get
			If Me.IsColumnNull("NumMscPlc_infp") Then
				Return String.Empty
			End If
			Return GetShortAsString(GetField(fields.NumMscPlc_infp, "NumMscPlc_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("NumMscPlc_infp")
			Else
				NumMscPlc_infp = SetShortAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo AnoPlc_infp "

	''' <summary>
	''' Also Short-typed, so it uses the same Short helpers and has the same 32767 upper bound as
	''' NumMscPlc_infp.
	''' </summary>
	Public Overridable Property s_AnoPlc_infp As String
		Get
			If Me.IsColumnNull("AnoPlc_infp") Then
				Return String.Empty
			End If
			Return GetShortAsString(GetField(fields.AnoPlc_infp, "AnoPlc_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("AnoPlc_infp")
			Else
				AnoPlc_infp = SetShortAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ContaPlc_infp "

	''' <summary>
	''' String column, yet text still passes through GetStringAsString and SetStringAsString.
	''' Because "" maps to null, this setter can store only null or non-empty text, never an empty
	''' string.
	''' </summary>
	Public Overridable Property s_ContaPlc_infp As String
		Get
			If Me.IsColumnNull("ContaPlc_infp") Then
				Return String.Empty
			End If
			Return GetStringAsString(GetField(fields.ContaPlc_infp, "ContaPlc_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ContaPlc_infp")
			Else
				ContaPlc_infp = SetStringAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo PorcICMSInter_infp "

	''' <summary>
	''' Percentage-named Double column. No range check happens here, so "150" or "-5" reaches
	''' SetDoubleAsString unchanged.
	''' </summary>
	Public Overridable Property s_PorcICMSInter_infp As String
		Get
			If Me.IsColumnNull("PorcICMSInter_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.PorcICMSInter_infp, "PorcICMSInter_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("PorcICMSInter_infp")
			Else
				PorcICMSInter_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo PorcICMSUFDest_infp "

	''' <summary>
	''' Same Double mapping. Clearing it with "" leaves the column null, not 0.
	''' </summary>
	Public Overridable Property s_PorcICMSUFDest_infp As String
		Get
			If Me.IsColumnNull("PorcICMSUFDest_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.PorcICMSUFDest_infp, "PorcICMSUFDest_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("PorcICMSUFDest_infp")
			Else
				PorcICMSUFDest_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValBaseICMSUFDest_infp "

	''' <summary>
	''' Double base-value column. Reads and writes follow the same null-to-empty rule as every other
	''' property here.
	''' </summary>
	Public Overridable Property s_ValBaseICMSUFDest_infp As String
		Get
			If Me.IsColumnNull("ValBaseICMSUFDest_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValBaseICMSUFDest_infp, "ValBaseICMSUFDest_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValBaseICMSUFDest_infp")
			Else
				ValBaseICMSUFDest_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValICMSUFDest_infp "

	''' <summary>
	''' Same Double pattern for ValICMSUFDest_infp. The value is stored exactly as SetDoubleAsString
	''' returns it.
	''' </summary>
	Public Overridable Property s_ValICMSUFDest_infp As String
		Get
			If Me.IsColumnNull("ValICMSUFDest_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValICMSUFDest_infp, "ValICMSUFDest_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValICMSUFDest_infp")
			Else
				ValICMSUFDest_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo PorcICMSDiferido_infp "

	''' <summary>
	''' Percentage-named Double column with no bounds enforced in this property.
	''' </summary>
	Public Overridable Property s_PorcICMSDiferido_infp As String
		Get
			If Me.IsColumnNull("PorcICMSDiferido_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.PorcICMSDiferido_infp, "PorcICMSDiferido_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("PorcICMSDiferido_infp")
			Else
				PorcICMSDiferido_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValICMSDiferido_infp "

	''' <summary>
	''' Same Double mapping. An empty string or Nothing nulls ValICMSDiferido_infp.
	''' </summary>
	Public Overridable Property s_ValICMSDiferido_infp As String
		Get
			If Me.IsColumnNull("ValICMSDiferido_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValICMSDiferido_infp, "ValICMSDiferido_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValICMSDiferido_infp")
			Else
				ValICMSDiferido_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo CodigoTbfi_infp "

	''' <summary>
	''' String column. Like ContaPlc_infp, empty text becomes null and is never stored as "".
	''' </summary>
	Public Overridable Property s_CodigoTbfi_infp As String
		Get
			If Me.IsColumnNull("CodigoTbfi_infp") Then
				Return String.Empty
			End If
			Return GetStringAsString(GetField(fields.CodigoTbfi_infp, "CodigoTbfi_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("CodigoTbfi_infp")
			Else
				CodigoTbfi_infp = SetStringAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValCMSDesonerado_infp "

	''' <summary>
	''' Double column. The property name and the column literal match ValCMSDesonerado_infp, which
	''' must stay in step with fields.ValCMSDesonerado_infp.
	''' </summary>
	Public Overridable Property s_ValCMSDesonerado_infp As String
		Get
			If Me.IsColumnNull("ValCMSDesonerado_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValCMSDesonerado_infp, "ValCMSDesonerado_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValCMSDesonerado_infp")
			Else
				ValCMSDesonerado_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo STCBS_infp "

	''' <summary>
	''' String-typed code column, mapped through the String helpers with the same empty-to-null
	''' rule.
	''' </summary>
	Public Overridable Property s_STCBS_infp As String
		Get
			If Me.IsColumnNull("STCBS_infp") Then
				Return String.Empty
			End If
			Return GetStringAsString(GetField(fields.STCBS_infp, "STCBS_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("STCBS_infp")
			Else
				STCBS_infp = SetStringAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo NumSTCBS_infp "

	''' <summary>
	''' Integer-typed, unlike the Short columns above. Text such as "40000" fits Integer's range,
	''' which tops out at 2147483647, though it would not fit a Short.
	''' </summary>
	Public Overridable Property s_NumSTCBS_infp As String
		Get
			If Me.IsColumnNull("NumSTCBS_infp") Then
				Return String.Empty
			End If
			Return GetIntegerAsString(GetField(fields.NumSTCBS_infp, "NumSTCBS_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("NumSTCBS_infp")
			Else
				NumSTCBS_infp = SetIntegerAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ClassTribCBS_infp "

	''' <summary>
	''' String column. Clearing it nulls ClassTribCBS_infp, so a later read returns "".
	''' </summary>
	Public Overridable Property s_ClassTribCBS_infp As String
		Get
			If Me.IsColumnNull("ClassTribCBS_infp") Then
				Return String.Empty
			End If
			Return GetStringAsString(GetField(fields.ClassTribCBS_infp, "ClassTribCBS_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ClassTribCBS_infp")
			Else
				ClassTribCBS_infp = SetStringAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo NumCTCBS_infp "

	''' <summary>
	''' Integer column mapped through GetIntegerAsString and SetIntegerAsString, in the same way as
	''' NumSTCBS_infp.
	''' </summary>
	Public Overridable Property s_NumCTCBS_infp As String
		Get
			If Me.IsColumnNull("NumCTCBS_infp") Then
				Return String.Empty
			End If
			Return GetIntegerAsString(GetField(fields.NumCTCBS_infp, "NumCTCBS_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("NumCTCBS_infp")
			Else
				NumCTCBS_infp = SetIntegerAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo PorcCBS_infp "

	''' <summary>
	''' First of the CBS/IBS rate columns. Each is a Double with no cross-check against the others.
	''' </summary>
	Public Overridable Property s_PorcCBS_infp As String
		Get
			If Me.IsColumnNull("PorcCBS_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.PorcCBS_infp, "PorcCBS_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("PorcCBS_infp")
			Else
				PorcCBS_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo PorcCBSEfetiva_infp "

	''' <summary>
	''' Same Double pattern for PorcCBSEfetiva_infp. Setting it does not read or change
	''' PorcCBS_infp.
	''' </summary>
	Public Overridable Property s_PorcCBSEfetiva_infp As String
		Get
			If Me.IsColumnNull("PorcCBSEfetiva_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.PorcCBSEfetiva_infp, "PorcCBSEfetiva_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("PorcCBSEfetiva_infp")
			Else
				PorcCBSEfetiva_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo PorcIBSUF_infp "

	''' <summary>
	''' Double rate column. An empty string or Nothing nulls it.
	''' </summary>
	Public Overridable Property s_PorcIBSUF_infp As String
		Get
			If Me.IsColumnNull("PorcIBSUF_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.PorcIBSUF_infp, "PorcIBSUF_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("PorcIBSUF_infp")
			Else
				PorcIBSUF_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo PorcIBSUFEfetiva_infp "

	''' <summary>
	''' Same mapping. The column literal must match in all three places.
	''' </summary>
	Public Overridable Property s_PorcIBSUFEfetiva_infp As String
		Get
			If Me.IsColumnNull("PorcIBSUFEfetiva_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.PorcIBSUFEfetiva_infp, "PorcIBSUFEfetiva_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("PorcIBSUFEfetiva_infp")
			Else
				PorcIBSUFEfetiva_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo PorcIBSMunicipio_infp "

	''' <summary>
	''' Double rate column, following the same null-to-empty read rule.
	''' </summary>
	Public Overridable Property s_PorcIBSMunicipio_infp As String
		Get
			If Me.IsColumnNull("PorcIBSMunicipio_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.PorcIBSMunicipio_infp, "PorcIBSMunicipio_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("PorcIBSMunicipio_infp")
			Else
				PorcIBSMunicipio_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo PorcIBSMunicipioEfetiva_infp "

	''' <summary>
	''' Same Double pattern for PorcIBSMunicipioEfetiva_infp. No other column is touched when it is
	''' set.
	''' </summary>
	Public Overridable Property s_PorcIBSMunicipioEfetiva_infp As String
		Get
			If Me.IsColumnNull("PorcIBSMunicipioEfetiva_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.PorcIBSMunicipioEfetiva_infp, "PorcIBSMunicipioEfetiva_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("PorcIBSMunicipioEfetiva_infp")
			Else
				PorcIBSMunicipioEfetiva_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValBaseCBSIBS_infp "

	''' <summary>
	''' Double base column. Setting it does not recompute ValCBS_infp or the IBS values below; each
	''' is written on its own.
	''' </summary>
	Public Overridable Property s_ValBaseCBSIBS_infp As String
		Get
			If Me.IsColumnNull("ValBaseCBSIBS_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValBaseCBSIBS_infp, "ValBaseCBSIBS_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValBaseCBSIBS_infp")
			Else
				ValBaseCBSIBS_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValCBS_infp "

	''' <summary>
	''' Double value column, mapped like the rest. A null column reads as "".
	''' </summary>
	Public Overridable Property s_ValCBS_infp As String
		Get
			If Me.IsColumnNull("ValCBS_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValCBS_infp, "ValCBS_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValCBS_infp")
			Else
				ValCBS_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValIBSUF_infp "

	''' <summary>
	''' Same Double mapping for ValIBSUF_infp.
	''' </summary>
	Public Overridable Property s_ValIBSUF_infp As String
		Get
			If Me.IsColumnNull("ValIBSUF_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValIBSUF_infp, "ValIBSUF_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValIBSUF_infp")
			Else
				ValIBSUF_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo ValIBSMunicipio_infp "

	''' <summary>
	''' Same Double mapping for ValIBSMunicipio_infp. Clearing it nulls the column.
	''' </summary>
	Public Overridable Property s_ValIBSMunicipio_infp As String
		Get
			If Me.IsColumnNull("ValIBSMunicipio_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.ValIBSMunicipio_infp, "ValIBSMunicipio_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("ValIBSMunicipio_infp")
			Else
				ValIBSMunicipio_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

#Region " Propriedades de Mapeamento do Campo PorcentReducaoCBS_infp "

	''' <summary>
	''' Last property in the class. This Double column follows the same rules: "" or Nothing nulls
	''' it, a null reads back as "", and other text goes through SetDoubleAsString.
	''' </summary>
	Public Overridable Property s_PorcentReducaoCBS_infp As String
		Get
			If Me.IsColumnNull("PorcentReducaoCBS_infp") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(GetField(fields.PorcentReducaoCBS_infp, "PorcentReducaoCBS_infp"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				SetColumnNull("PorcentReducaoCBS_infp")
			Else
				PorcentReducaoCBS_infp = SetDoubleAsString(value)
			End If
		End Set
	End Property

#End Region

End Class
