' Gives a SqlClientEntity subclass typed and text-based access to its columns whose names end in
' _vcr. Two columns, Data_vcr and StatusEnvioParcelaFidc_vcr, are read and written directly as
' Date and String. Every other column here gets an s_ property that turns a database null into an
' empty string on read, and an empty string back into a null on write. Non-empty text is converted
' by a type-specific Set...AsString helper and then assigned through the typed property of the
' same name without the s_ prefix, so any override of that typed property still runs. The class is
' MustInherit, so only derived classes can be instantiated.
Option Strict Off
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaCarteiraReceberRecebida
    Inherits SqlClientEntity

#Region "Mapped fields"

    ''' <summary>
    ''' Read and written as a Date with no IsColumnNull check, unlike the s_ properties below, so
    ''' what a null column yields here is left to GetDateTime. A caller that must tell a null apart
    ''' from a real date should test IsColumnNull("Data_vcr") before reading this property.
    ''' </summary>
    Public Overridable Property Data_vcr As Date
        Get
            ' GetField is handed both the fields entry and the literal column name, and the getter
            ' and setter each repeat that pair. Both arguments must keep naming the same column in
            ' both places, or reads and writes would target different data.
            Return GetDateTime(GetField(Me.fields.Data_vcr, "Data_vcr"))
        End Get
        Set(ByVal Value As Date)
            SetDateTime(GetField(Me.fields.Data_vcr, "Data_vcr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A plain String accessor with no empty-to-null mapping. Assigning "" passes the empty string
    ''' to SetString rather than calling SetColumnNull, which is the opposite of how the s_ wrappers
    ''' for string columns further down behave.
    ''' </summary>
    Public Overridable Property StatusEnvioParcelaFidc_vcr As String
        Get
            Return GetString(GetField(Me.fields.StatusEnvioParcelaFidc_vcr, "StatusEnvioParcelaFidc_vcr"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(Me.fields.StatusEnvioParcelaFidc_vcr, "StatusEnvioParcelaFidc_vcr"), Value)
        End Set
    End Property

#End Region

#Region "Mapped properties"

    ''' <summary>
    ''' This is the pattern shared by every s_ property below. For example, if Id_vcr is null,
    ''' s_Id_vcr returns "", and assigning that "" back leaves the column null. Assigning "42"
    ''' instead goes through SetIntegerAsString and then through the Id_vcr property.
    ''' </summary>
    Public Overridable Property s_Id_vcr As String
        Get
            ' The null test runs before any conversion, so GetIntegerAsString is only reached for
            ' a column that holds a value and never has to handle a null here.
            If Me.IsColumnNull("Id_vcr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(Me.fields.Id_vcr, "Id_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator on strings treats Nothing as equal to "", so assigning Nothing also
            ' nulls the column. Text made only of spaces is not empty and is handed to the
            ' converter instead.
            If String.Empty = Value Then
                SetColumnNull("Id_vcr")
            Else
                ' Assigning through the typed Id_vcr property rather than the field keeps any
                ' override of that property in the write path.
                Me.Id_vcr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same integer round trip as s_Id_vcr, applied to Idvc_vcr. The column name literal must
    ''' match across IsColumnNull, GetField and SetColumnNull, or the null test and the value read
    ''' would look at different columns.
    ''' </summary>
    Public Overridable Property s_Idvc_vcr As String
        Get
            If Me.IsColumnNull("Idvc_vcr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(Me.fields.Idvc_vcr, "Idvc_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Idvc_vcr")
            Else
                Me.Idvc_vcr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A boolean column exposed as text: the getter formats through GetBooleanAsString and the
    ''' setter parses through SetBooleanAsString. A null column therefore reads as a third state,
    ''' "", distinct from both boolean texts.
    ''' </summary>
    Public Overridable Property s_Excluida_vcr As String
        Get
            If Me.IsColumnNull("Excluida_vcr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.Excluida_vcr, "Excluida_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Excluida_vcr")
            Else
                Me.Excluida_vcr = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Short column. This property does no range check of its own, so text whose number does not
    ''' fit a Short is left to SetShortAsString.
    ''' </summary>
    Public Overridable Property s_Empresa_vcr As String
        Get
            If Me.IsColumnNull("Empresa_vcr") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(Me.fields.Empresa_vcr, "Empresa_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Empresa_vcr")
            Else
                Me.Empresa_vcr = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column wrapped in the same null mapping, so an empty string cannot be stored
    ''' through this property: writing "" yields a null. Because a null reads back as "", a stored
    ''' "" and a null look identical to callers of s_Obra_vcr.
    ''' </summary>
    Public Overridable Property s_Obra_vcr As String
        Get
            If Me.IsColumnNull("Obra_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.Obra_vcr, "Obra_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Obra_vcr")
            Else
                Me.Obra_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An integer column. Clearing it with "" removes the value entirely rather than storing zero,
    ''' so "0" and "" write different things.
    ''' </summary>
    Public Overridable Property s_NumVend_vcr As String
        Get
            If Me.IsColumnNull("NumVend_vcr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(Me.fields.NumVend_vcr, "NumVend_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumVend_vcr")
            Else
                Me.NumVend_vcr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like s_Obra_vcr, a non-empty value still passes through SetStringAsString before reaching
    ''' Tipo_vcr, so any conversion that helper applies also happens here.
    ''' </summary>
    Public Overridable Property s_Tipo_vcr As String
        Get
            If Me.IsColumnNull("Tipo_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.Tipo_vcr, "Tipo_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Tipo_vcr")
            Else
                Me.Tipo_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumParc_vcr and NumParcGer_vcr, below, are separate integer columns. Nulling one through its
    ''' wrapper leaves the other unchanged.
    ''' </summary>
    Public Overridable Property s_NumParc_vcr As String
        Get
            If Me.IsColumnNull("NumParc_vcr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(Me.fields.NumParc_vcr, "NumParc_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumParc_vcr")
            Else
                Me.NumParc_vcr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParcGer_vcr As String
        Get
            If Me.IsColumnNull("NumParcGer_vcr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(Me.fields.NumParcGer_vcr, "NumParcGer_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumParcGer_vcr")
            Else
                Me.NumParcGer_vcr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A date column carried as text. The text format comes from GetDateTimeAsString on read and
    ''' must be one SetDateTimeAsString accepts on write, so passing read text straight back keeps
    ''' the two helpers in agreement.
    ''' </summary>
    Public Overridable Property s_DataContabil_vcr As String
        Get
            If Me.IsColumnNull("DataContabil_vcr") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(Me.fields.DataContabil_vcr, "DataContabil_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataContabil_vcr")
            Else
                Me.DataContabil_vcr = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writing "" clears the column to null rather than storing any default date, so null is the
    ''' only way this wrapper expresses an absent date.
    ''' </summary>
    Public Overridable Property s_DataEstorno_vcr As String
        Get
            If Me.IsColumnNull("DataEstorno_vcr") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(Me.fields.DataEstorno_vcr, "DataEstorno_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataEstorno_vcr")
            Else
                Me.DataEstorno_vcr = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column. As with the other string wrappers, an empty value is never stored: ""
    ''' always becomes SetColumnNull("Cap_vcr").
    ''' </summary>
    Public Overridable Property s_Cap_vcr As String
        Get
            If Me.IsColumnNull("Cap_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.Cap_vcr, "Cap_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Cap_vcr")
            Else
                Me.Cap_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An integer column. Non-numeric text is not screened here, so how it is rejected is decided
    ''' by SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_PadraoCobrancaOriginal_vcr As String
        Get
            If Me.IsColumnNull("PadraoCobrancaOriginal_vcr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(Me.fields.PadraoCobrancaOriginal_vcr, "PadraoCobrancaOriginal_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PadraoCobrancaOriginal_vcr")
            Else
                Me.PadraoCobrancaOriginal_vcr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column with the shared mapping. Reading a null gives "", and writing that back
    ''' leaves the column null, so a read-then-write cycle never turns a null into an empty string.
    ''' </summary>
    Public Overridable Property s_UsrCad_vcr As String
        Get
            If Me.IsColumnNull("UsrCad_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.UsrCad_vcr, "UsrCad_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrCad_vcr")
            Else
                Me.UsrCad_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A date column like s_DataContabil_vcr. Only non-empty text reaches SetDateTimeAsString, so
    ''' "" can never fail date parsing.
    ''' </summary>
    Public Overridable Property s_DataCad_vcr As String
        Get
            If Me.IsColumnNull("DataCad_vcr") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(Me.fields.DataCad_vcr, "DataCad_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCad_vcr")
            Else
                Me.DataCad_vcr = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column. A value of spaces is stored as given after SetStringAsString, since only an
    ''' exact empty string or Nothing triggers SetColumnNull.
    ''' </summary>
    Public Overridable Property s_UsrExclusao_vcr As String
        Get
            If Me.IsColumnNull("UsrExclusao_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.UsrExclusao_vcr, "UsrExclusao_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrExclusao_vcr")
            Else
                Me.UsrExclusao_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Byte column, so only text that SetByteAsString can turn into a Byte is accepted. Range
    ''' handling belongs to that helper and not to this property.
    ''' </summary>
    Public Overridable Property s_TipoExclusao_vcr As String
        Get
            If Me.IsColumnNull("TipoExclusao_vcr") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.TipoExclusao_vcr, "TipoExclusao_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoExclusao_vcr")
            Else
                Me.TipoExclusao_vcr = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column exposed as text. Double is a binary floating type in which decimals such as
    ''' 0.1 have no exact form, so the stored number can differ slightly from the decimal text
    ''' written.
    ''' </summary>
    Public Overridable Property s_Valor_vcr As String
        Get
            If Me.IsColumnNull("Valor_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.Valor_vcr, "Valor_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Valor_vcr")
            Else
                Me.Valor_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Another Double column. A null here reads as "" rather than "0", so callers summing these
    ''' values must handle the empty text separately.
    ''' </summary>
    Public Overridable Property s_ValorPrincipalPrice_vcr As String
        Get
            If Me.IsColumnNull("ValorPrincipalPrice_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorPrincipalPrice_vcr, "ValorPrincipalPrice_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValorPrincipalPrice_vcr")
            Else
                Me.ValorPrincipalPrice_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column. s_CapJuros_vcr and s_VlJurosParc_vcr, below, write independent columns;
    ''' setting or clearing one has no effect on the other.
    ''' </summary>
    Public Overridable Property s_CapJuros_vcr As String
        Get
            If Me.IsColumnNull("CapJuros_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapJuros_vcr, "CapJuros_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapJuros_vcr")
            Else
                Me.CapJuros_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column. The null test runs first, so GetDoubleAsString only formats a column that
    ''' holds a value.
    ''' </summary>
    Public Overridable Property s_VlJurosParc_vcr As String
        Get
            If Me.IsColumnNull("VlJurosParc_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.VlJurosParc_vcr, "VlJurosParc_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlJurosParc_vcr")
            Else
                Me.VlJurosParc_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column with the same empty-to-null rule. Assigning "" here nulls
    ''' ValorJurosPrice_vcr instead of storing 0.
    ''' </summary>
    Public Overridable Property s_ValorJurosPrice_vcr As String
        Get
            If Me.IsColumnNull("ValorJurosPrice_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorJurosPrice_vcr, "ValorJurosPrice_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValorJurosPrice_vcr")
            Else
                Me.ValorJurosPrice_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column. Non-empty text is parsed by SetDoubleAsString, and whatever number format
    ''' that helper expects applies to the text passed here.
    ''' </summary>
    Public Overridable Property s_VlJurosParcEmb_vcr As String
        Get
            If Me.IsColumnNull("VlJurosParcEmb_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.VlJurosParcEmb_vcr, "VlJurosParcEmb_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlJurosParcEmb_vcr")
            Else
                Me.VlJurosParcEmb_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column. Writes go through the CapCorrecao_vcr property, so an override there sees
    ''' every non-empty value.
    ''' </summary>
    Public Overridable Property s_CapCorrecao_vcr As String
        Get
            If Me.IsColumnNull("CapCorrecao_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapCorrecao_vcr, "CapCorrecao_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCorrecao_vcr")
            Else
                Me.CapCorrecao_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column. VlCorrecao_vcr and VlCorrecaoEmb_vcr, below, are read and written
    ''' separately, so each needs its own clearing.
    ''' </summary>
    Public Overridable Property s_VlCorrecao_vcr As String
        Get
            If Me.IsColumnNull("VlCorrecao_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.VlCorrecao_vcr, "VlCorrecao_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlCorrecao_vcr")
            Else
                Me.VlCorrecao_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column. Nothing links this value to s_VlCorrecao_vcr, so keeping them consistent is
    ''' left to the caller.
    ''' </summary>
    Public Overridable Property s_VlCorrecaoEmb_vcr As String
        Get
            If Me.IsColumnNull("VlCorrecaoEmb_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.VlCorrecaoEmb_vcr, "VlCorrecaoEmb_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlCorrecaoEmb_vcr")
            Else
                Me.VlCorrecaoEmb_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column with the shared empty-to-null rule. Nothing also clears it, because of how
    ''' VB compares strings.
    ''' </summary>
    Public Overridable Property s_CapMulta_vcr As String
        Get
            If Me.IsColumnNull("CapMulta_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapMulta_vcr, "CapMulta_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapMulta_vcr")
            Else
                Me.CapMulta_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column. A null reads as "", so an empty result means the column is null, not that
    ''' the amount is zero.
    ''' </summary>
    Public Overridable Property s_VlMulta_vcr As String
        Get
            If Me.IsColumnNull("VlMulta_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.VlMulta_vcr, "VlMulta_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlMulta_vcr")
            Else
                Me.VlMulta_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column. Like the other string wrappers, an empty string is never stored here; ""
    ''' becomes a null.
    ''' </summary>
    Public Overridable Property s_CapJurosAtr_vcr As String
        Get
            If Me.IsColumnNull("CapJurosAtr_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapJurosAtr_vcr, "CapJurosAtr_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapJurosAtr_vcr")
            Else
                Me.CapJurosAtr_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column. Only an exact "" or Nothing clears it, and any other text goes through
    ''' SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_VlJuros_vcr As String
        Get
            If Me.IsColumnNull("VlJuros_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.VlJuros_vcr, "VlJuros_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlJuros_vcr")
            Else
                Me.VlJuros_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column. Its companion s_VlCorrecaoAtr_vcr is a separate Double column with its own
    ''' null state.
    ''' </summary>
    Public Overridable Property s_CapCorrecaoAtr_vcr As String
        Get
            If Me.IsColumnNull("CapCorrecaoAtr_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapCorrecaoAtr_vcr, "CapCorrecaoAtr_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCorrecaoAtr_vcr")
            Else
                Me.CapCorrecaoAtr_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column read through GetDoubleAsString only after the null test, matching every
    ''' other numeric wrapper in this class.
    ''' </summary>
    Public Overridable Property s_VlCorrecaoAtr_vcr As String
        Get
            If Me.IsColumnNull("VlCorrecaoAtr_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.VlCorrecaoAtr_vcr, "VlCorrecaoAtr_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlCorrecaoAtr_vcr")
            Else
                Me.VlCorrecaoAtr_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column. Clearing it with "" does not clear s_VlrDescAdiant_vcr, which must be set
    ''' separately.
    ''' </summary>
    Public Overridable Property s_CapDescontoAntec_vcr As String
        Get
            If Me.IsColumnNull("CapDescontoAntec_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapDescontoAntec_vcr, "CapDescontoAntec_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapDescontoAntec_vcr")
            Else
                Me.CapDescontoAntec_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column. Writing "" nulls the column rather than storing a zero.
    ''' </summary>
    Public Overridable Property s_VlrDescAdiant_vcr As String
        Get
            If Me.IsColumnNull("VlrDescAdiant_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.VlrDescAdiant_vcr, "VlrDescAdiant_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlrDescAdiant_vcr")
            Else
                Me.VlrDescAdiant_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column paired by name with s_VlTaxaBol_vcr, though the code treats the two as
    ''' unrelated columns.
    ''' </summary>
    Public Overridable Property s_CapTaxaBol_vcr As String
        Get
            If Me.IsColumnNull("CapTaxaBol_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapTaxaBol_vcr, "CapTaxaBol_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapTaxaBol_vcr")
            Else
                Me.CapTaxaBol_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column. Parsing of non-empty text is left entirely to SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_VlTaxaBol_vcr As String
        Get
            If Me.IsColumnNull("VlTaxaBol_vcr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.VlTaxaBol_vcr, "VlTaxaBol_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlTaxaBol_vcr")
            Else
                Me.VlTaxaBol_vcr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last wrapper, a string column that follows the same rule: "" or Nothing clears it, and
    ''' any other text goes through SetStringAsString to CapDescontoCusta_vcr.
    ''' </summary>
    Public Overridable Property s_CapDescontoCusta_vcr As String
        Get
            If Me.IsColumnNull("CapDescontoCusta_vcr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapDescontoCusta_vcr, "CapDescontoCusta_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapDescontoCusta_vcr")
            Else
                Me.CapDescontoCusta_vcr = SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

End Class
