' Exposes a set of boleto record columns as properties on an abstract entity derived from
' SqlClientEntity, with each accessor reading or writing the entity's own inherited column storage
' rather than any field of this class. The first group gives typed access: each getter and setter
' resolves a field handle with GetField, passing both a fields member and the literal column name,
' and hands it to the matching Get or Set helper for that type. The s_ group presents a column as
' text. There an empty string stands for NULL in both directions, and any other value is converted
' by a paired AsString helper. Writes go through the column's typed property. Every member is
' Overridable, so a derived class can replace any single accessor without touching the rest.
Partial Public MustInherit Class _BoletoConfirmado
    Inherits Talledex.UAU.DAL.SqlClientEntity

    #Region "Columns Strongly Typed Properties"

        ''' <summary>
        ''' Typed Boolean access: the same GetField call, with the same fields member and column
        ''' name, is used by both getter and setter, so reads and writes always address one column.
        ''' Neither side checks IsColumnNull, unlike the s_ properties below.
        ''' </summary>
        Public Overridable Property RegistroOnLine_Bol As System.Boolean
            Get
                Return Me.GetBoolean(Me.GetField(fields.RegistroOnLine_Bol, "RegistroOnLine_Bol"))
            End Get
            Set(ByVal value As System.Boolean)
                Me.SetBoolean(Me.GetField(fields.RegistroOnLine_Bol, "RegistroOnLine_Bol"), value)
            End Set
        End Property

        ''' <summary>
        ''' Byte column exposed directly; values outside 0 to 255 cannot be assigned because the
        ''' setter parameter is typed Byte, so any range error surfaces at the caller's conversion,
        ''' not here.
        ''' </summary>
        Public Overridable Property OrigemBoleto_bol As Byte
            Get
                Return Me.GetByte(Me.GetField(fields.OrigemBoleto_bol, "OrigemBoleto_bol"))
            End Get
            Set(ByVal value As Byte)
                Me.SetByte(Me.GetField(fields.OrigemBoleto_bol, "OrigemBoleto_bol"), value)
            End Set
        End Property

        ''' <summary>
        ''' DateTime read and written as a native value; there is no string formatting on this path,
        ''' unlike the s_ date properties that go through GetDateTimeAsString and
        ''' SetDateTimeAsString.
        ''' </summary>
        Public Overridable Property DataAlt_bol As System.DateTime
            Get
                Return Me.GetDateTime(Me.GetField(fields.DataAlt_bol, "DataAlt_bol"))
            End Get
            Set(ByVal value As System.DateTime)
                Me.SetDateTime(Me.GetField(fields.DataAlt_bol, "DataAlt_bol"), value)
            End Set
        End Property

        ''' <summary>
        ''' Long column; getter and setter share the GetField lookup so renaming the column requires
        ''' changing both the fields member and the literal string in both accessors.
        ''' </summary>
        Public Overridable Property Ididc_bol As Long
            Get
                Return Me.GetLong(Me.GetField(fields.Ididc_bol, "Ididc_bol"))
            End Get
            Set(ByVal value As Long)
                Me.SetLong(Me.GetField(fields.Ididc_bol, "Ididc_bol"), value)
            End Set
        End Property

        ''' <summary>
        ''' Plain String column read and written with GetString and SetString; it has no s_
        ''' counterpart here, so an empty string assigned here is passed to SetString as is rather
        ''' than being turned into NULL.
        ''' </summary>
        Public Overridable Property BoletoBase64_bol As String
            Get
                Return Me.GetString(Me.GetField(fields.BoletoBase64_bol, "BoletoBase64_bol"))
            End Get
            Set(ByVal value As String)
                Me.SetString(Me.GetField(fields.BoletoBase64_bol, "BoletoBase64_bol"), value)
            End Set
        End Property

        ''' <summary>
        ''' Another Long column with the same GetField pattern as Ididc_bol; the two differ only in
        ''' which fields member and column name they pass.
        ''' </summary>
        Public Overridable Property IdUnicoIntermediario_bol As Long
            Get
                Return Me.GetLong(Me.GetField(fields.IdUnicoIntermediario_bol, "IdUnicoIntermediario_bol"))
            End Get
            Set(ByVal value As Long)
                Me.SetLong(Me.GetField(fields.IdUnicoIntermediario_bol, "IdUnicoIntermediario_bol"), value)
            End Set
        End Property

        ''' <summary>
        ''' String column accessed directly; compare s_LinhaDigitavel_Bol below, which adds the
        ''' empty-to-NULL mapping this property lacks.
        ''' </summary>
        Public Overridable Property CodigoDeBarras_Bol As String
            Get
                Return Me.GetString(Me.GetField(fields.CodigoDeBarras_Bol, "CodigoDeBarras_Bol"))
            End Get
            Set(ByVal value As String)
                Me.SetString(Me.GetField(fields.CodigoDeBarras_Bol, "CodigoDeBarras_Bol"), value)
            End Set
        End Property

        ''' <summary>
        ''' Long column using GetLong and SetLong; any NULL handling on read is left to GetLong,
        ''' since no IsColumnNull check is made here.
        ''' </summary>
        Public Overridable Property IdUnicoCancelamento_bol As Long
            Get
                Return Me.GetLong(Me.GetField(fields.IdUnicoCancelamento_bol, "IdUnicoCancelamento_bol"))
            End Get
            Set(ByVal value As Long)
                Me.SetLong(Me.GetField(fields.IdUnicoCancelamento_bol, "IdUnicoCancelamento_bol"), value)
            End Set
        End Property

		''' <summary>
		''' Text view of the Long column SeuNum_Bol. Reads give String.Empty when the column is NULL
		''' and the converted number otherwise. Writes of "" store NULL, and any other text is
		''' converted by SetLongAsString and assigned to the typed SeuNum_Bol property. Round trip:
		''' setting "" then reading returns "", while setting "0" stores the number 0 and reads back
		''' through GetLongAsString.
		''' </summary>
		Public Overridable Property s_SeuNum_Bol As String
			Get
    			' IsColumnNull is checked by the literal column name before any conversion is
    			' attempted, so the AsString helper is only ever called on a non-NULL column.
    			If Me.IsColumnNull("SeuNum_Bol") Then
        			Return String.Empty
     			Else
        			' Only reached for a non-NULL value; the same GetField arguments as a typed
        			' accessor would use are passed, so the text and typed views read one column.
        			Return Me.GetLongAsString(Me.GetField(fields.SeuNum_Bol, "SeuNum_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			' The parameter is declared as Value but used as value; Visual Basic identifiers
    			' are case-insensitive, so both name the same parameter. Visual Basic's = on
    			' strings treats Nothing as equal to String.Empty, so assigning Nothing also
    			' clears the column to NULL. Text made only of spaces is not empty and goes to the
    			' conversion branch.
    			If String.Empty = value Then 
        			Me.SetColumnNull("SeuNum_Bol")
				Else
        			' Assigning through the typed property rather than calling SetLong keeps any
        			' override of SeuNum_Bol in a derived class on the write path.
        			Me.SeuNum_Bol = Me.SetLongAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Short column shown as text: NULL reads as "", "" writes NULL, and other input is
		''' converted with SetShortAsString before reaching Banco_Bol.
		''' </summary>
		Public Overridable Property s_Banco_Bol As String
			Get
    			If Me.IsColumnNull("Banco_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetShortAsString(Me.GetField(fields.Banco_Bol, "Banco_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("Banco_Bol")
				Else
        			Me.Banco_Bol = Me.SetShortAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Integer column with the same NULL and empty-string mapping; for example, setting "42"
		''' passes "42" to SetIntegerAsString and the result goes to Num_Bol.
		''' </summary>
		Public Overridable Property s_Num_Bol As String
			Get
    			If Me.IsColumnNull("Num_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetIntegerAsString(Me.GetField(fields.Num_Bol, "Num_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("Num_Bol")
				Else
        			Me.Num_Bol = Me.SetIntegerAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Even though NumDoc_Bol already holds text, it still goes through GetStringAsString and
		''' SetStringAsString. An empty string can therefore never be stored in this column through
		''' this property: it always becomes NULL.
		''' </summary>
		Public Overridable Property s_NumDoc_Bol As String
			Get
    			If Me.IsColumnNull("NumDoc_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.NumDoc_Bol, "NumDoc_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("NumDoc_Bol")
				Else
        			Me.NumDoc_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' String column with the empty-as-NULL rule; reading a NULL Aceite_Bol and reading an
		''' empty one both return "" here, so callers cannot tell the two apart through this
		''' property.
		''' </summary>
		Public Overridable Property s_Aceite_Bol As String
			Get
    			If Me.IsColumnNull("Aceite_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.Aceite_Bol, "Aceite_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("Aceite_Bol")
				Else
        			Me.Aceite_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Same text mapping as s_Aceite_Bol, applied to Especie_Bol.
		''' </summary>
		Public Overridable Property s_Especie_Bol As String
			Get
    			If Me.IsColumnNull("Especie_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.Especie_Bol, "Especie_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("Especie_Bol")
				Else
        			Me.Especie_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_Carteira_Bol As String
			Get
    			If Me.IsColumnNull("Carteira_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.Carteira_Bol, "Carteira_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("Carteira_Bol")
				Else
        			Me.Carteira_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_EspecieDoc_Bol As String
			Get
    			If Me.IsColumnNull("EspecieDoc_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.EspecieDoc_Bol, "EspecieDoc_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("EspecieDoc_Bol")
				Else
        			Me.EspecieDoc_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' String column; a non-empty value is passed through SetStringAsString and then assigned
		''' to AgCodCed_Bol, so an override of that typed property still sees every write.
		''' </summary>
		Public Overridable Property s_AgCodCed_Bol As String
			Get
    			If Me.IsColumnNull("AgCodCed_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.AgCodCed_Bol, "AgCodCed_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("AgCodCed_Bol")
				Else
        			Me.AgCodCed_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_NossoNum_Bol As String
			Get
    			If Me.IsColumnNull("NossoNum_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.NossoNum_Bol, "NossoNum_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("NossoNum_Bol")
				Else
        			Me.NossoNum_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Double column as text. Parsing of the input and formatting of the output are both left
		''' to SetDoubleAsString and GetDoubleAsString, so any culture rules for decimal separators
		''' come from those helpers rather than from this property.
		''' </summary>
		Public Overridable Property s_ValDesconto_Bol As String
			Get
    			If Me.IsColumnNull("ValDesconto_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDoubleAsString(Me.GetField(fields.ValDesconto_Bol, "ValDesconto_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("ValDesconto_Bol")
				Else
        			Me.ValDesconto_Bol = Me.SetDoubleAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Same Double mapping as s_ValDesconto_Bol; a cleared value reads back as "" rather than
		''' "0", which lets a caller distinguish NULL from zero.
		''' </summary>
		Public Overridable Property s_ValDeducao_Bol As String
			Get
    			If Me.IsColumnNull("ValDeducao_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDoubleAsString(Me.GetField(fields.ValDeducao_Bol, "ValDeducao_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("ValDeducao_Bol")
				Else
        			Me.ValDeducao_Bol = Me.SetDoubleAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_ValMoraMulta_Bol As String
			Get
    			If Me.IsColumnNull("ValMoraMulta_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDoubleAsString(Me.GetField(fields.ValMoraMulta_Bol, "ValMoraMulta_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("ValMoraMulta_Bol")
				Else
        			Me.ValMoraMulta_Bol = Me.SetDoubleAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_ValAcrescimo_Bol As String
			Get
    			If Me.IsColumnNull("ValAcrescimo_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDoubleAsString(Me.GetField(fields.ValAcrescimo_Bol, "ValAcrescimo_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("ValAcrescimo_Bol")
				Else
        			Me.ValAcrescimo_Bol = Me.SetDoubleAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Double column with the same NULL-to-empty behaviour as the other value columns in this
		''' group.
		''' </summary>
		Public Overridable Property s_ValCobrado_Bol As String
			Get
    			If Me.IsColumnNull("ValCobrado_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDoubleAsString(Me.GetField(fields.ValCobrado_Bol, "ValCobrado_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("ValCobrado_Bol")
				Else
        			Me.ValCobrado_Bol = Me.SetDoubleAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_ValDoc_Bol As String
			Get
    			If Me.IsColumnNull("ValDoc_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDoubleAsString(Me.GetField(fields.ValDoc_Bol, "ValDoc_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("ValDoc_Bol")
				Else
        			Me.ValDoc_Bol = Me.SetDoubleAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' DateTime column as text: NULL reads as "", and non-empty input goes to
		''' SetDateTimeAsString for parsing before being assigned to DataCorrecao_Bol.
		''' </summary>
		Public Overridable Property s_DataCorrecao_Bol As String
			Get
    			If Me.IsColumnNull("DataCorrecao_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDateTimeAsString(Me.GetField(fields.DataCorrecao_Bol, "DataCorrecao_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("DataCorrecao_Bol")
				Else
        			Me.DataCorrecao_Bol = Me.SetDateTimeAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_UsoBanco_Bol As String
			Get
    			If Me.IsColumnNull("UsoBanco_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.UsoBanco_Bol, "UsoBanco_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("UsoBanco_Bol")
				Else
        			Me.UsoBanco_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Integer column; setting "" marks ClienteVen_Bol NULL through SetColumnNull instead of
		''' storing zero.
		''' </summary>
		Public Overridable Property s_ClienteVen_Bol As String
			Get
    			If Me.IsColumnNull("ClienteVen_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetIntegerAsString(Me.GetField(fields.ClienteVen_Bol, "ClienteVen_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("ClienteVen_Bol")
				Else
        			Me.ClienteVen_Bol = Me.SetIntegerAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Short column mapped the same way as s_Banco_Bol.
		''' </summary>
		Public Overridable Property s_Empresa_Bol As String
			Get
    			If Me.IsColumnNull("Empresa_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetShortAsString(Me.GetField(fields.Empresa_Bol, "Empresa_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("Empresa_Bol")
				Else
        			Me.Empresa_Bol = Me.SetShortAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_ContaBanco_Bol As String
			Get
    			If Me.IsColumnNull("ContaBanco_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.ContaBanco_Bol, "ContaBanco_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("ContaBanco_Bol")
				Else
        			Me.ContaBanco_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Boolean column as text, so it has three readable states: "" for NULL and the two strings
		''' GetBooleanAsString produces for true and false. Which input strings are accepted on
		''' write is decided by SetBooleanAsString.
		''' </summary>
		Public Overridable Property s_BoletoParcial_Bol As String
			Get
    			If Me.IsColumnNull("BoletoParcial_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetBooleanAsString(Me.GetField(fields.BoletoParcial_Bol, "BoletoParcial_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("BoletoParcial_Bol")
				Else
        			Me.BoletoParcial_Bol = Me.SetBooleanAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_LinhaDigitavel_Bol As String
			Get
    			If Me.IsColumnNull("LinhaDigitavel_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.LinhaDigitavel_Bol, "LinhaDigitavel_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("LinhaDigitavel_Bol")
				Else
        			Me.LinhaDigitavel_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' DateTime column with the empty-means-NULL mapping, identical in structure to
		''' s_DataCorrecao_Bol.
		''' </summary>
		Public Overridable Property s_DataEmis_Bol As String
			Get
    			If Me.IsColumnNull("DataEmis_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDateTimeAsString(Me.GetField(fields.DataEmis_Bol, "DataEmis_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("DataEmis_Bol")
				Else
        			Me.DataEmis_Bol = Me.SetDateTimeAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_DataGera_Bol As String
			Get
    			If Me.IsColumnNull("DataGera_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDateTimeAsString(Me.GetField(fields.DataGera_Bol, "DataGera_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("DataGera_Bol")
				Else
        			Me.DataGera_Bol = Me.SetDateTimeAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Integer column; the literal "NumArq_Bol" used for IsColumnNull and SetColumnNull must
		''' match the name passed to GetField for the NULL check and the read to address the same
		''' column.
		''' </summary>
		Public Overridable Property s_NumArq_Bol As String
			Get
    			If Me.IsColumnNull("NumArq_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetIntegerAsString(Me.GetField(fields.NumArq_Bol, "NumArq_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("NumArq_Bol")
				Else
        			Me.NumArq_Bol = Me.SetIntegerAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_LocalPgto_Bol As String
			Get
    			If Me.IsColumnNull("LocalPgto_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.LocalPgto_Bol, "LocalPgto_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("LocalPgto_Bol")
				Else
        			Me.LocalPgto_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_Instrucao_Bol As String
			Get
    			If Me.IsColumnNull("Instrucao_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.Instrucao_Bol, "Instrucao_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("Instrucao_Bol")
				Else
        			Me.Instrucao_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_CampoLivre_Bol As String
			Get
    			If Me.IsColumnNull("CampoLivre_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.CampoLivre_Bol, "CampoLivre_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("CampoLivre_Bol")
				Else
        			Me.CampoLivre_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' DateTime column using the same conversion helpers as the other date properties.
		''' </summary>
		Public Overridable Property s_DataVenc_Bol As String
			Get
    			If Me.IsColumnNull("DataVenc_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDateTimeAsString(Me.GetField(fields.DataVenc_Bol, "DataVenc_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("DataVenc_Bol")
				Else
        			Me.DataVenc_Bol = Me.SetDateTimeAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Double column; like the other value columns, clearing it with "" or Nothing stores NULL
		''' rather than 0.
		''' </summary>
		Public Overridable Property s_ValDiaAtraso_Bol As String
			Get
    			If Me.IsColumnNull("ValDiaAtraso_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDoubleAsString(Me.GetField(fields.ValDiaAtraso_Bol, "ValDiaAtraso_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("ValDiaAtraso_Bol")
				Else
        			Me.ValDiaAtraso_Bol = Me.SetDoubleAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_ValMultaAtraso_Bol As String
			Get
    			If Me.IsColumnNull("ValMultaAtraso_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetDoubleAsString(Me.GetField(fields.ValMultaAtraso_Bol, "ValMultaAtraso_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("ValMultaAtraso_Bol")
				Else
        			Me.ValMultaAtraso_Bol = Me.SetDoubleAsString(value)
    			End If
			End Set
		End Property

		Public Overridable Property s_InstrucaoImp_Bol As String
			Get
    			If Me.IsColumnNull("InstrucaoImp_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetStringAsString(Me.GetField(fields.InstrucaoImp_Bol, "InstrucaoImp_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("InstrucaoImp_Bol")
				Else
        			Me.InstrucaoImp_Bol = Me.SetStringAsString(value)
    			End If
			End Set
		End Property

		''' <summary>
		''' Byte column as text. Non-empty input is converted by SetByteAsString and assigned to
		''' StatusBanco_Bol, so text outside the Byte range is handled by that helper or by the
		''' typed property, not by this code.
		''' </summary>
		Public Overridable Property s_StatusBanco_Bol As String
			Get
    			If Me.IsColumnNull("StatusBanco_Bol") Then
        			Return String.Empty
     			Else
        			Return Me.GetByteAsString(Me.GetField(fields.StatusBanco_Bol, "StatusBanco_Bol"))
    			End If
			End Get
			Set(ByVal Value As String)
    			If String.Empty = value Then 
        			Me.SetColumnNull("StatusBanco_Bol")
				Else
        			Me.StatusBanco_Bol = Me.SetByteAsString(value)
    			End If
			End Set
		End Property


    #End Region

End Class
