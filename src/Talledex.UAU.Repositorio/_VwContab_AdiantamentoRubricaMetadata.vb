' Gives each view column two accessors. The typed property reads and writes the current row by
' passing its fields slot and the column name to GetField, then using the base Get or Set helper
' for its type. The s_ text property returns an empty string for a null column and turns an empty
' string back into a null. For a given column, the typed and s_ properties use the same slot and
' literal, so both address one column. Each s_ setter writes through the Overridable typed
' property, so an override of the typed property also applies to text writes.
Partial Public MustInherit Class _VwContab_AdiantamentoRubrica

#Region "Properties"

		''' <summary>
		''' Typed accessor for the Integer column Liquido. GetField is given the cached Field slot
		''' and the column name, which must match ColumnNames.Liquido.
		''' </summary>
		Public Overridable Property Liquido() As Integer
			Get
				' GetField resolves the slot and name to a Field, and GetInteger converts it to
				' the Integer returned.
				Return GetInteger(GetField(fields.Liquido, "Liquido"))
			End Get
			Set(ByVal Value As Integer)
				' Writes through the same slot and name, so reading and writing always reach one
				' column.
				SetInteger(GetField(fields.Liquido, "Liquido"), Value)
			End Set
		End Property

		''' <summary>
		''' Short matches the SmallInt parameter, so the value must fit in -32768 to 32767.
		''' </summary>
		Public Overridable Property EmpresaLot() As Short
			Get
				Return GetShort(GetField(fields.EmpresaLot, "EmpresaLot"))
			End Get
			Set(ByVal Value As Short)
				' SetShort writes the value into the EmpresaLot field of the current row.
				SetShort(GetField(fields.EmpresaLot, "EmpresaLot"), Value)
			End Set
		End Property

		Public Overridable Property EmpresaContab() As Short
			Get
				Return GetShort(GetField(fields.EmpresaContab, "EmpresaContab"))
			End Get
			Set(ByVal Value As Short)
				SetShort(GetField(fields.EmpresaContab, "EmpresaContab"), Value)
			End Set
		End Property

		Public Overridable Property EmpresaPagamento() As Short
			Get
				Return GetShort(GetField(fields.EmpresaPagamento, "EmpresaPagamento"))
			End Get
			Set(ByVal Value As Short)
				SetShort(GetField(fields.EmpresaPagamento, "EmpresaPagamento"), Value)
			End Set
		End Property

		Public Overridable Property EmpresaProc() As Short
			Get
				' EmpresaProc is one of four Short company columns read the same way.
				Return GetShort(GetField(fields.EmpresaProc, "EmpresaProc"))
			End Get
			Set(ByVal Value As Short)
				SetShort(GetField(fields.EmpresaProc, "EmpresaProc"), Value)
			End Set
		End Property

		''' <summary>
		''' ObraLot is text, and its parameter is VarChar with size 5.
		''' </summary>
		Public Overridable Property ObraLot() As String
			Get
				Return GetString(GetField(fields.ObraLot, "ObraLot"))
			End Get
			Set(ByVal Value As String)
				' This setter does not check for Nothing; the required-field rule lives in
				' ValidaDadosNotNull.
				SetString(GetField(fields.ObraLot, "ObraLot"), Value)
			End Set
		End Property

		Public Overridable Property ObraContab() As String
			Get
				Return GetString(GetField(fields.ObraContab, "ObraContab"))
			End Get
			Set(ByVal Value As String)
				SetString(GetField(fields.ObraContab, "ObraContab"), Value)
			End Set
		End Property

		Public Overridable Property ObraPagamento() As String
			Get
				Return GetString(GetField(fields.ObraPagamento, "ObraPagamento"))
			End Get
			Set(ByVal Value As String)
				SetString(GetField(fields.ObraPagamento, "ObraPagamento"), Value)
			End Set
		End Property

		Public Overridable Property ObraProc() As String
			Get
				Return GetString(GetField(fields.ObraProc, "ObraProc"))
			End Get
			Set(ByVal Value As String)
				SetString(GetField(fields.ObraProc, "ObraProc"), Value)
			End Set
		End Property

		''' <summary>
		''' DataFolha is a DateTime and cannot hold Nothing. Nulls are handled through IsColumnNull
		''' and s_DataFolha.
		''' </summary>
		Public Overridable Property DataFolha() As DateTime
			Get
				Return GetDateTime(GetField(fields.DataFolha, "DataFolha"))
			End Get
			Set(ByVal Value As DateTime)
				' SetDateTime writes the full DateTime, time part included.
				SetDateTime(GetField(fields.DataFolha, "DataFolha"), Value)
			End Set
		End Property

		Public Overridable Property TipoFolha() As String
			Get
				Return GetString(GetField(fields.TipoFolha, "TipoFolha"))
			End Get
			Set(ByVal Value As String)
				SetString(GetField(fields.TipoFolha, "TipoFolha"), Value)
			End Set
		End Property

		''' <summary>
		''' Valor is a Double, matching the adDouble parameter.
		''' </summary>
		Public Overridable Property Valor() As Double
			Get
				' GetDouble turns the Valor field into a Double.
				Return GetDouble(GetField(fields.Valor, "Valor"))
			End Get
			Set(ByVal Value As Double)
				SetDouble(GetField(fields.Valor, "Valor"), Value)
			End Set
		End Property

		Public Overridable Property Valor_Pag() As Double
			Get
				Return GetDouble(GetField(fields.Valor_Pag, "Valor_Pag"))
			End Get
			Set(ByVal Value As Double)
				SetDouble(GetField(fields.Valor_Pag, "Valor_Pag"), Value)
			End Set
		End Property

		Public Overridable Property CAP() As String
			Get
				Return GetString(GetField(fields.CAP, "CAP"))
			End Get
			Set(ByVal Value As String)
				' SetString is the only step, and no length check is made against the parameter
				' size of 30.
				SetString(GetField(fields.CAP, "CAP"), Value)
			End Set
		End Property

		Public Overridable Property Tipo_PD() As String
			Get
				Return GetString(GetField(fields.Tipo_PD, "Tipo_PD"))
			End Get
			Set(ByVal Value As String)
				SetString(GetField(fields.Tipo_PD, "Tipo_PD"), Value)
			End Set
		End Property

		''' <summary>
		''' Boolean property sent through a Bit parameter.
		''' </summary>
		Public Overridable Property Retencao_PD() As Boolean
			Get
				' GetBoolean reads Retencao_PD as True or False.
				Return GetBoolean(GetField(fields.Retencao_PD, "Retencao_PD"))
			End Get
			Set(ByVal Value As Boolean)
				SetBoolean(GetField(fields.Retencao_PD, "Retencao_PD"), Value)
			End Set
		End Property

		''' <summary>
		''' CodProvDesc is a Short, matching its SmallInt parameter.
		''' </summary>
		Public Overridable Property CodProvDesc() As Short
			Get
				Return GetShort(GetField(fields.CodProvDesc, "CodProvDesc"))
			End Get
			Set(ByVal Value As Short)
				SetShort(GetField(fields.CodProvDesc, "CodProvDesc"), Value)
			End Set
		End Property

		Public Overridable Property NumProc() As Integer
			Get
				' NumProc may be null in the row, so AddNew(info) and GetInfoData test
				' IsColumnNull before using this property.
				Return GetInteger(GetField(fields.NumProc, "NumProc"))
			End Get
			Set(ByVal Value As Integer)
				SetInteger(GetField(fields.NumProc, "NumProc"), Value)
			End Set
		End Property

		Public Overridable Property NumProcPDC() As Integer
			Get
				Return GetInteger(GetField(fields.NumProcPDC, "NumProcPDC"))
			End Get
			Set(ByVal Value As Integer)
				SetInteger(GetField(fields.NumProcPDC, "NumProcPDC"), Value)
			End Set
		End Property

		Public Overridable Property Cod_pes() As Integer
			Get
				' Cod_pes is read and written through GetInteger and SetInteger.
				Return GetInteger(GetField(fields.Cod_pes, "Cod_pes"))
			End Get
			Set(ByVal Value As Integer)
				SetInteger(GetField(fields.Cod_pes, "Cod_pes"), Value)
			End Set
		End Property

		Public Overridable Property Nome_pes() As String
			Get
				Return GetString(GetField(fields.Nome_pes, "Nome_pes"))
			End Get
			Set(ByVal Value As String)
				SetString(GetField(fields.Nome_pes, "Nome_pes"), Value)
			End Set
		End Property

		Public Overridable Property Reintegrado() As Integer
			Get
				' Reintegrado is stored as an Integer, matching its Int parameter.
				Return GetInteger(GetField(fields.Reintegrado, "Reintegrado"))
			End Get
			Set(ByVal Value As Integer)
				SetInteger(GetField(fields.Reintegrado, "Reintegrado"), Value)
			End Set
		End Property

		Public Overridable Property Tipo() As String
			Get
				Return GetString(GetField(fields.Tipo, "Tipo"))
			End Get
			Set(ByVal Value As String)
				' Tipo is set without a length check, while its parameter is VarChar of length 36.
				SetString(GetField(fields.Tipo, "Tipo"), Value)
			End Set
		End Property

		Public Overridable Property Ord() As Integer
			Get
				Return GetInteger(GetField(fields.Ord, "Ord"))
			End Get
			Set(ByVal Value As Integer)
				SetInteger(GetField(fields.Ord, "Ord"), Value)
			End Set
		End Property

		Public Overridable Property DescCap() As String
			Get
				Return GetString(GetField(fields.DescCap, "DescCap"))
			End Get
			Set(ByVal Value As String)
				SetString(GetField(fields.DescCap, "DescCap"), Value)
			End Set
		End Property

		''' <summary>
		''' DataPgto can be null in the row. AddNew and GetInfoData check IsColumnNull before using
		''' this getter.
		''' </summary>
		Public Overridable Property DataPgto() As DateTime
			Get
				Return GetDateTime(GetField(fields.DataPgto, "DataPgto"))
			End Get
			Set(ByVal Value As DateTime)
				SetDateTime(GetField(fields.DataPgto, "DataPgto"), Value)
			End Set
		End Property

		Public Overridable Property NumCapRH() As Integer
			Get
				' NumCapRH is read as an Integer, matching its Int parameter.
				Return GetInteger(GetField(fields.NumCapRH, "NumCapRH"))
			End Get
			Set(ByVal Value As Integer)
				SetInteger(GetField(fields.NumCapRH, "NumCapRH"), Value)
			End Set
		End Property

		Public Overridable Property NumResFer() As Integer
			Get
				Return GetInteger(GetField(fields.NumResFer, "NumResFer"))
			End Get
			Set(ByVal Value As Integer)
				SetInteger(GetField(fields.NumResFer, "NumResFer"), Value)
			End Set
		End Property

		Public Overridable Property DataAnoAqFerias() As DateTime
			Get
				Return GetDateTime(GetField(fields.DataAnoAqFerias, "DataAnoAqFerias"))
			End Get
			Set(ByVal Value As DateTime)
				SetDateTime(GetField(fields.DataAnoAqFerias, "DataAnoAqFerias"), Value)
			End Set
		End Property

		Public Overridable Property DataRetorno() As DateTime
			Get
				Return GetDateTime(GetField(fields.DataRetorno, "DataRetorno"))
			End Get
			Set(ByVal Value As DateTime)
				SetDateTime(GetField(fields.DataRetorno, "DataRetorno"), Value)
			End Set
		End Property

		Public Overridable Property NumReintegracao() As Integer
			Get
				Return GetInteger(GetField(fields.NumReintegracao, "NumReintegracao"))
			End Get
			Set(ByVal Value As Integer)
				SetInteger(GetField(fields.NumReintegracao, "NumReintegracao"), Value)
			End Set
		End Property

		Public Overridable Property DataRescisao() As DateTime
			Get
				Return GetDateTime(GetField(fields.DataRescisao, "DataRescisao"))
			End Get
			Set(ByVal Value As DateTime)
				SetDateTime(GetField(fields.DataRescisao, "DataRescisao"), Value)
			End Set
		End Property

		''' <summary>
		''' Boolean property sent through a Bit parameter.
		''' </summary>
		Public Overridable Property ContabilizaPagadora_CapEmp() As Boolean
			Get
				' ContabilizaPagadora_CapEmp is read as a Boolean, like Retencao_PD.
				Return GetBoolean(GetField(fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"))
			End Get
			Set(ByVal Value As Boolean)
				SetBoolean(GetField(fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"), Value)
			End Set
		End Property

		Public Overridable Property Tipo_RatRes() As Integer
			Get
				Return GetInteger(GetField(fields.Tipo_RatRes, "Tipo_RatRes"))
			End Get
			Set(ByVal Value As Integer)
				SetInteger(GetField(fields.Tipo_RatRes, "Tipo_RatRes"), Value)
			End Set
		End Property

		Public Overridable Property Complementar_Res() As Integer
			Get
				Return GetInteger(GetField(fields.Complementar_Res, "Complementar_Res"))
			End Get
			Set(ByVal Value As Integer)
				' The last typed setter; the s_ properties below write through these typed
				' setters.
				SetInteger(GetField(fields.Complementar_Res, "Complementar_Res"), Value)
			End Set
		End Property

#End Region

#Region "String Properties"

		''' <summary>
		''' Text view of Liquido. A null column reads as String.Empty. Setting String.Empty stores
		''' null, and any other text is converted by SetIntegerAsString and stored through the typed
		''' setter. Example: "42" stores 42, and "" stores null.
		''' </summary>
		Public Overridable Property s_Liquido() As String
			Get
				' IsColumnNull is checked before GetField is used, so a null column never reaches
				' the conversion.
				If IsColumnNull("Liquido") Then
					Return String.Empty
				Else
					' GetIntegerAsString turns the stored Integer into text.
					Return GetIntegerAsString(GetField(fields.Liquido, "Liquido"))
				End If
			End Get
			Set(ByVal Value As String)
				' VB string "=" treats Nothing as equal to String.Empty, so assigning Nothing also
				' stores null.
				If String.Empty = Value Then
					SetColumnNull("Liquido")
				Else
					' Assigns through the Overridable Liquido property, not the Field directly.
					Liquido = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same null-to-empty rule. Non-empty text must convert to a Short.
		''' </summary>
		Public Overridable Property s_EmpresaLot() As String
			Get
				If IsColumnNull("EmpresaLot") Then
					Return String.Empty
				Else
					Return GetShortAsString(GetField(fields.EmpresaLot, "EmpresaLot"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("EmpresaLot")
				Else
					' Example: "120" is converted by SetShortAsString and stored as the Short 120.
					EmpresaLot = SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_EmpresaContab() As String
			Get
				If IsColumnNull("EmpresaContab") Then
					Return String.Empty
				Else
					Return GetShortAsString(GetField(fields.EmpresaContab, "EmpresaContab"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("EmpresaContab")
				Else
					EmpresaContab = SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_EmpresaPagamento() As String
			Get
				If IsColumnNull("EmpresaPagamento") Then
					Return String.Empty
				Else
					Return GetShortAsString(GetField(fields.EmpresaPagamento, "EmpresaPagamento"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("EmpresaPagamento")
				Else
					EmpresaPagamento = SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_EmpresaProc() As String
			Get
				If IsColumnNull("EmpresaProc") Then
					Return String.Empty
				Else
					Return GetShortAsString(GetField(fields.EmpresaProc, "EmpresaProc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("EmpresaProc")
				Else
					EmpresaProc = SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' For a text column, an empty string cannot be stored through s_ObraLot; it always becomes
		''' null.
		''' </summary>
		Public Overridable Property s_ObraLot() As String
			Get
				If IsColumnNull("ObraLot") Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.ObraLot, "ObraLot"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("ObraLot")
				Else
					' Example: setting s_ObraLot to "A1" stores "A1" through ObraLot.
					ObraLot = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ObraContab() As String
			Get
				If IsColumnNull("ObraContab") Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.ObraContab, "ObraContab"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("ObraContab")
				Else
					ObraContab = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ObraPagamento() As String
			Get
				If IsColumnNull("ObraPagamento") Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.ObraPagamento, "ObraPagamento"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("ObraPagamento")
				Else
					ObraPagamento = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ObraProc() As String
			Get
				If IsColumnNull("ObraProc") Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.ObraProc, "ObraProc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("ObraProc")
				Else
					ObraProc = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Non-empty text is converted by SetDateTimeAsString, and empty text makes DataFolha null.
		''' </summary>
		Public Overridable Property s_DataFolha() As String
			Get
				If IsColumnNull("DataFolha") Then
					Return String.Empty
				Else
					' A non-null DataFolha is formatted by GetDateTimeAsString.
					Return GetDateTimeAsString(GetField(fields.DataFolha, "DataFolha"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("DataFolha")
				Else
					DataFolha = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoFolha() As String
			Get
				If IsColumnNull("TipoFolha") Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.TipoFolha, "TipoFolha"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("TipoFolha")
				Else
					TipoFolha = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Empty text nulls Valor. Any other text goes through SetDoubleAsString.
		''' </summary>
		Public Overridable Property s_Valor() As String
			Get
				If IsColumnNull("Valor") Then
					Return String.Empty
				Else
					Return GetDoubleAsString(GetField(fields.Valor, "Valor"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("Valor")
				Else
					' Writes through the Double property Valor.
					Valor = SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Valor_Pag() As String
			Get
				If IsColumnNull("Valor_Pag") Then
					Return String.Empty
				Else
					Return GetDoubleAsString(GetField(fields.Valor_Pag, "Valor_Pag"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("Valor_Pag")
				Else
					Valor_Pag = SetDoubleAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' As with ObraLot, empty text stores null rather than an empty CAP.
		''' </summary>
		Public Overridable Property s_CAP() As String
			Get
				If IsColumnNull("CAP") Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.CAP, "CAP"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("CAP")
				Else
					CAP = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Tipo_PD() As String
			Get
				If IsColumnNull("Tipo_PD") Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.Tipo_PD, "Tipo_PD"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("Tipo_PD")
				Else
					Tipo_PD = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Non-empty text is converted by SetBooleanAsString. Empty text stores null, not False.
		''' </summary>
		Public Overridable Property s_Retencao_PD() As String
			Get
				If IsColumnNull("Retencao_PD") Then
					Return String.Empty
				Else
					Return GetBooleanAsString(GetField(fields.Retencao_PD, "Retencao_PD"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("Retencao_PD")
				Else
					' Writes through the Boolean property Retencao_PD.
					Retencao_PD = SetBooleanAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodProvDesc() As String
			Get
				If IsColumnNull("CodProvDesc") Then
					Return String.Empty
				Else
					Return GetShortAsString(GetField(fields.CodProvDesc, "CodProvDesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("CodProvDesc")
				Else
					CodProvDesc = SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumProc() As String
			Get
				If IsColumnNull("NumProc") Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(fields.NumProc, "NumProc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("NumProc")
				Else
					' Example: "7" stores the Integer 7 in NumProc, and "" makes NumProc null.
					NumProc = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumProcPDC() As String
			Get
				If IsColumnNull("NumProcPDC") Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(fields.NumProcPDC, "NumProcPDC"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("NumProcPDC")
				Else
					NumProcPDC = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Cod_pes() As String
			Get
				If IsColumnNull("Cod_pes") Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(fields.Cod_pes, "Cod_pes"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("Cod_pes")
				Else
					Cod_pes = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Nome_pes() As String
			Get
				If IsColumnNull("Nome_pes") Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.Nome_pes, "Nome_pes"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("Nome_pes")
				Else
					' Nome_pes text is stored through the String property.
					Nome_pes = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Reintegrado() As String
			Get
				If IsColumnNull("Reintegrado") Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(fields.Reintegrado, "Reintegrado"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("Reintegrado")
				Else
					Reintegrado = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Tipo() As String
			Get
				If IsColumnNull("Tipo") Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.Tipo, "Tipo"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("Tipo")
				Else
					' Setting s_Tipo to "" makes Tipo null in the row, and no required-field check
					' runs here.
					Tipo = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Ord() As String
			Get
				If IsColumnNull("Ord") Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(fields.Ord, "Ord"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("Ord")
				Else
					Ord = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DescCap() As String
			Get
				If IsColumnNull("DescCap") Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.DescCap, "DescCap"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("DescCap")
				Else
					DescCap = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Empty text nulls DataPgto. Other text is converted by SetDateTimeAsString.
		''' </summary>
		Public Overridable Property s_DataPgto() As String
			Get
				If IsColumnNull("DataPgto") Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(GetField(fields.DataPgto, "DataPgto"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("DataPgto")
				Else
					' Non-empty text goes through SetDateTimeAsString to the DateTime property
					' DataPgto.
					DataPgto = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumCapRH() As String
			Get
				If IsColumnNull("NumCapRH") Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(fields.NumCapRH, "NumCapRH"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("NumCapRH")
				Else
					NumCapRH = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumResFer() As String
			Get
				If IsColumnNull("NumResFer") Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(fields.NumResFer, "NumResFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("NumResFer")
				Else
					NumResFer = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataAnoAqFerias() As String
			Get
				If IsColumnNull("DataAnoAqFerias") Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(GetField(fields.DataAnoAqFerias, "DataAnoAqFerias"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("DataAnoAqFerias")
				Else
					DataAnoAqFerias = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataRetorno() As String
			Get
				If IsColumnNull("DataRetorno") Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(GetField(fields.DataRetorno, "DataRetorno"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("DataRetorno")
				Else
					DataRetorno = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumReintegracao() As String
			Get
				If IsColumnNull("NumReintegracao") Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(fields.NumReintegracao, "NumReintegracao"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("NumReintegracao")
				Else
					NumReintegracao = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataRescisao() As String
			Get
				If IsColumnNull("DataRescisao") Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(GetField(fields.DataRescisao, "DataRescisao"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("DataRescisao")
				Else
					DataRescisao = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same Boolean rule as s_Retencao_PD: empty text gives null, not False.
		''' </summary>
		Public Overridable Property s_ContabilizaPagadora_CapEmp() As String
			Get
				If IsColumnNull("ContabilizaPagadora_CapEmp") Then
					Return String.Empty
				Else
					Return GetBooleanAsString(GetField(fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("ContabilizaPagadora_CapEmp")
				Else
					' Writes through the Boolean property ContabilizaPagadora_CapEmp.
					ContabilizaPagadora_CapEmp = SetBooleanAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Tipo_RatRes() As String
			Get
				If IsColumnNull("Tipo_RatRes") Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(fields.Tipo_RatRes, "Tipo_RatRes"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("Tipo_RatRes")
				Else
					Tipo_RatRes = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Complementar_Res() As String
			Get
				If IsColumnNull("Complementar_Res") Then
					Return String.Empty
				Else
					' The last text getter, which like the others returns String.Empty for null.
					Return GetIntegerAsString(GetField(fields.Complementar_Res, "Complementar_Res"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull("Complementar_Res")
				Else
					' Example: "3" stores 3 in Complementar_Res.
					Complementar_Res = SetIntegerAsString(Value)
				End If
			End Set
		End Property

#End Region
		
    End Class
