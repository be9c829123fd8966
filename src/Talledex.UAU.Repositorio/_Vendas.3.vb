' Exposes each column of a sales record as a String property, so callers can read and write every
' field as text whatever type the column holds. Each s_ property wraps one column name: the getter
' asks the base entity whether that column is null and returns an empty string if so; otherwise it
' fetches the field by its fields entry and name and converts it to text with a type-specific
' helper. The setter works in reverse: an empty string nulls the column, and any other text is
' converted and assigned through the typed property of the same name. Because empty text and a
' database null map onto each other both ways, the text form cannot tell a null column from one
' that formats as empty. Every property is Overridable, so a derived class can change the
' conversion for a single column without touching the others.
Partial Public MustInherit Class _Vendas
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region " Public Properties "

    ''' <summary>
    ''' The column name appears in IsColumnNull, GetField and SetColumnNull here, and all three
    ''' copies must stay identical. Otherwise the null check would test a different column than the
    ''' one read or cleared.
    ''' </summary>
    Public Overridable Property s_Vendedor_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("Vendedor_Ven") Then
                Return String.Empty
            End If

            ' GetField gets both the fields entry and the column name, and its result goes through
            ' the integer-to-text helper. The returned text is therefore whatever that helper
            ' produces for the stored value.
            Return Me.GetIntegerAsString(Me.GetField(fields.Vendedor_Ven, "Vendedor_Ven"))
        End Get
        Set(ByVal value As String)
            ' With Visual Basic string comparison, Nothing equals String.Empty, so assigning
            ' either Nothing or "" takes this branch and nulls the column. A single space is not
            ' equal and goes on to conversion instead.
            If (String.Empty = value) Then
                Me.SetColumnNull("Vendedor_Ven")
            Else
                ' The value is assigned through the typed Vendedor_Ven property rather than
                ' written to the field directly, so whatever that property's setter does also
                ' applies to text input.
                Vendedor_Ven = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Along with s_Vendedor_Ven, this is one of only two properties here that use the integer
    ''' helpers, so the two format and parse their text the same way.
    ''' </summary>
    Public Overridable Property s_Cliente_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("Cliente_Ven") Then
                Return String.Empty
            End If

            Return Me.GetIntegerAsString(Me.GetField(fields.Cliente_Ven, "Cliente_Ven"))
        End Get
        Set(ByVal value As String)
            ' Example: setting s_Cliente_Ven to "" calls SetColumnNull("Cliente_Ven"). The next
            ' read then finds the column null and returns "" again, so an empty round trip is
            ' stable.
            If (String.Empty = value) Then
                Me.SetColumnNull("Cliente_Ven")
            Else
                Cliente_Ven = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first double-backed column. Reads use GetDoubleAsString and writes use
    ''' SetDoubleAsString, so number formatting in both directions is decided by those helpers, not
    ''' here.
    ''' </summary>
    Public Overridable Property s_ValorTot_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("ValorTot_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDoubleAsString(Me.GetField(fields.ValorTot_Ven, "ValorTot_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("ValorTot_Ven")
            Else
                ' There is no validation here. If the text cannot be converted, what happens
                ' depends entirely on SetDoubleAsString before anything reaches ValorTot_Ven.
                ValorTot_Ven = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A value of zero is stored as a number, not as null, because only the exact empty string
    ''' reaches SetColumnNull. Setting "0" and setting "" leave the column in different states.
    ''' </summary>
    Public Overridable Property s_Juros_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("Juros_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDoubleAsString(Me.GetField(fields.Juros_Ven, "Juros_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Juros_Ven")
            Else
                Juros_Ven = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the other double-backed properties, it reads and writes under one column name string,
    ''' which keeps the null check and the value in step.
    ''' </summary>
    Public Overridable Property s_Multa_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("Multa_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDoubleAsString(Me.GetField(fields.Multa_Ven, "Multa_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Multa_Ven")
            Else
                ' The typed Multa_Ven property receives the converted value, so code that reads
                ' Multa_Ven directly sees the number rather than the caller's text.
                Multa_Ven = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property follows the same double path as s_Multa_Ven. Clearing it with "" leaves
    ''' Desconto_Ven null rather than zero, so any arithmetic over these columns has to handle null.
    ''' </summary>
    Public Overridable Property s_Desconto_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("Desconto_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDoubleAsString(Me.GetField(fields.Desconto_Ven, "Desconto_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Desconto_Ven")
            Else
                Desconto_Ven = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first string-backed column, and here the empty-to-null mapping has a visible
    ''' effect. Writing "" stores null rather than an empty string, so an empty but non-null value
    ''' can never be written through this property.
    ''' </summary>
    Public Overridable Property s_User_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("User_Ven") Then
                Return String.Empty
            End If

            ' Even though this is a string column, the value still passes through
            ' GetStringAsString, which keeps every getter in this region on the same helper path.
            Return Me.GetStringAsString(Me.GetField(fields.User_Ven, "User_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("User_Ven")
            Else
                User_Ven = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string pattern as s_User_Ven: reading "" cannot show whether IntExt_Ven is null or
    ''' holds text that formats as empty.
    ''' </summary>
    Public Overridable Property s_IntExt_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("IntExt_Ven") Then
                Return String.Empty
            End If

            Return Me.GetStringAsString(Me.GetField(fields.IntExt_Ven, "IntExt_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("IntExt_Ven")
            Else
                IntExt_Ven = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first date column exposed as text. Which input formats are accepted and how
    ''' output looks are decided by GetDateTimeAsString and SetDateTimeAsString, so changing date
    ''' handling means changing those helpers.
    ''' </summary>
    Public Overridable Property s_Data_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("Data_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDateTimeAsString(Me.GetField(fields.Data_Ven, "Data_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                ' Only the exact empty string clears the date. Placeholder text such as a blank or
                ' a zero date goes to the converter instead of nulling the column.
                Me.SetColumnNull("Data_Ven")
            Else
                Data_Ven = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first byte-backed column, converted in both directions by GetByteAsString and
    ''' SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Status_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("Status_Ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.Status_Ven, "Status_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Status_Ven")
            Else
                ' The text is converted before assignment, so any rejection of out-of-range or
                ' non-numeric input comes from SetByteAsString, not from this setter.
                Status_Ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed like s_User_Ven, so writing "" stores null here too, not an empty status
    ''' value.
    ''' </summary>
    Public Overridable Property s_UserStatus_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("UserStatus_Ven") Then
                Return String.Empty
            End If

            Return Me.GetStringAsString(Me.GetField(fields.UserStatus_Ven, "UserStatus_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("UserStatus_Ven")
            Else
                UserStatus_Ven = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is double-backed and follows the same rules as s_Juros_Ven: "" clears the
    ''' column, while "0" stores zero.
    ''' </summary>
    Public Overridable Property s_Acrescimo_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("Acrescimo_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDoubleAsString(Me.GetField(fields.Acrescimo_Ven, "Acrescimo_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Acrescimo_Ven")
            Else
                Acrescimo_Ven = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is byte-backed. As with the other numeric columns, a null column and a failed
    ''' conversion are handled separately: the first is caught by IsColumnNull and the second is
    ''' left to the helper.
    ''' </summary>
    Public Overridable Property s_PlanoIndexador_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("PlanoIndexador_Ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.PlanoIndexador_Ven, "PlanoIndexador_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PlanoIndexador_Ven")
            Else
                PlanoIndexador_Ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column name ends in lowercase "ven", and that exact spelling is used in every string in
    ''' this property. It must keep matching the fields entry and the column if either is renamed.
    ''' </summary>
    Public Overridable Property s_JurContrato_ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("JurContrato_ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.JurContrato_ven, "JurContrato_ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("JurContrato_ven")
            Else
                JurContrato_ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column name uses the same lowercase "ven" suffix as s_JurContrato_ven. Copying the
    ''' pattern from a property spelled "_Ven" without adjusting the strings would point the null
    ''' checks at the wrong name.
    ''' </summary>
    Public Overridable Property s_Adiantamento_ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("Adiantamento_ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.Adiantamento_ven, "Adiantamento_ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Adiantamento_ven")
            Else
                Adiantamento_ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is string-backed, so a status written as "" is stored as null and reads back
    ''' as "".
    ''' </summary>
    Public Overridable Property s_StatusEscritura_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("StatusEscritura_Ven") Then
                Return String.Empty
            End If

            Return Me.GetStringAsString(Me.GetField(fields.StatusEscritura_Ven, "StatusEscritura_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("StatusEscritura_Ven")
            Else
                StatusEscritura_Ven = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This follows the same string path as s_StatusEscritura_Ven. Callers comparing its value
    ''' should treat "" as "column is null".
    ''' </summary>
    Public Overridable Property s_StatusCobranca_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("StatusCobranca_Ven") Then
                Return String.Empty
            End If

            Return Me.GetStringAsString(Me.GetField(fields.StatusCobranca_Ven, "StatusCobranca_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("StatusCobranca_Ven")
            Else
                StatusCobranca_Ven = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is double-backed. Its text form depends on the same helpers as the other
    ''' amount columns, so the values stay comparable in formatting.
    ''' </summary>
    Public Overridable Property s_VlrCorretagem_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("VlrCorretagem_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDoubleAsString(Me.GetField(fields.VlrCorretagem_Ven, "VlrCorretagem_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("VlrCorretagem_Ven")
            Else
                VlrCorretagem_Ven = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This follows the same double path as s_VlrCorretagem_Ven: "" nulls VlrLiberarCorretor_Ven,
    ''' and any other text goes through SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_VlrLiberarCorretor_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("VlrLiberarCorretor_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDoubleAsString(Me.GetField(fields.VlrLiberarCorretor_Ven, "VlrLiberarCorretor_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("VlrLiberarCorretor_Ven")
            Else
                VlrLiberarCorretor_Ven = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a byte-backed column with the usual mapping: a null column reads as "", and writing
    ''' "" nulls it.
    ''' </summary>
    Public Overridable Property s_ReajusteAnual_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("ReajusteAnual_Ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.ReajusteAnual_Ven, "ReajusteAnual_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("ReajusteAnual_Ven")
            Else
                ReajusteAnual_Ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is byte-backed like s_ReajusteAnual_Ven, so the same conversion helpers decide
    ''' which text is accepted.
    ''' </summary>
    Public Overridable Property s_GerarResiduo_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("GerarResiduo_Ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.GerarResiduo_Ven, "GerarResiduo_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("GerarResiduo_Ven")
            Else
                GerarResiduo_Ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first short-backed column. It has the same shape as the others, with
    ''' GetShortAsString and SetShortAsString doing the conversion in each direction.
    ''' </summary>
    Public Overridable Property s_CarenciaAtraso_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("CarenciaAtraso_Ven") Then
                Return String.Empty
            End If

            Return Me.GetShortAsString(Me.GetField(fields.CarenciaAtraso_Ven, "CarenciaAtraso_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("CarenciaAtraso_Ven")
            Else
                ' Conversion happens before assignment, so the typed CarenciaAtraso_Ven property
                ' only ever receives what SetShortAsString returns.
                CarenciaAtraso_Ven = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is short-backed like s_CarenciaAtraso_Ven, and a null column reads back as ""
    ''' rather than as a number.
    ''' </summary>
    Public Overridable Property s_RetroagirIdx_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("RetroagirIdx_Ven") Then
                Return String.Empty
            End If

            Return Me.GetShortAsString(Me.GetField(fields.RetroagirIdx_Ven, "RetroagirIdx_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("RetroagirIdx_Ven")
            Else
                RetroagirIdx_Ven = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a date column. As with s_Data_Ven, "" clears it, and any other text is parsed by
    ''' SetDateTimeAsString before reaching DataBaseResiduo_Ven.
    ''' </summary>
    Public Overridable Property s_DataBaseResiduo_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("DataBaseResiduo_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDateTimeAsString(Me.GetField(fields.DataBaseResiduo_Ven, "DataBaseResiduo_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DataBaseResiduo_Ven")
            Else
                DataBaseResiduo_Ven = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is byte-backed. Its null check, read and clear all use the name
    ''' "CorrecaoAtr_Ven", so a rename must update every copy together.
    ''' </summary>
    Public Overridable Property s_CorrecaoAtr_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("CorrecaoAtr_Ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.CorrecaoAtr_Ven, "CorrecaoAtr_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("CorrecaoAtr_Ven")
            Else
                CorrecaoAtr_Ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property follows the byte path of s_CorrecaoAtr_Ven.
    ''' </summary>
    Public Overridable Property s_CorrecaoProRata_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("CorrecaoProRata_Ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.CorrecaoProRata_Ven, "CorrecaoProRata_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("CorrecaoProRata_Ven")
            Else
                CorrecaoProRata_Ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is byte-backed and uses the lowercase "ven" suffix in its column name,
    ''' matching s_JurContrato_ven and s_Adiantamento_ven.
    ''' </summary>
    Public Overridable Property s_Anexos_ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("Anexos_ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.Anexos_ven, "Anexos_ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Anexos_ven")
            Else
                Anexos_ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This date column is cleared only by the exact empty string, the same as s_Data_Ven.
    ''' </summary>
    Public Overridable Property s_DataCessao_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("DataCessao_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDateTimeAsString(Me.GetField(fields.DataCessao_Ven, "DataCessao_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DataCessao_Ven")
            Else
                DataCessao_Ven = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading "" here means the column is null. Callers checking for an unset date should compare
    ''' with String.Empty rather than try to parse the text.
    ''' </summary>
    Public Overridable Property s_DataCancel_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("DataCancel_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDateTimeAsString(Me.GetField(fields.DataCancel_Ven, "DataCancel_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DataCancel_Ven")
            Else
                DataCancel_Ven = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is short-backed and formatted and parsed by the same helpers as
    ''' s_CarenciaAtraso_Ven.
    ''' </summary>
    Public Overridable Property s_CodDvg_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("CodDvg_Ven") Then
                Return String.Empty
            End If

            Return Me.GetShortAsString(Me.GetField(fields.CodDvg_Ven, "CodDvg_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("CodDvg_Ven")
            Else
                CodDvg_Ven = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is short-backed like s_CodDvg_Ven. Writing "" stores null, not zero, so these
    ''' two columns can differ in nullness even when both read as "".
    ''' </summary>
    Public Overridable Property s_NumFin_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("NumFin_Ven") Then
                Return String.Empty
            End If

            Return Me.GetShortAsString(Me.GetField(fields.NumFin_Ven, "NumFin_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("NumFin_Ven")
            Else
                NumFin_Ven = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a byte-backed column with the standard mapping between empty text and a null column.
    ''' </summary>
    Public Overridable Property s_AniversarioContr_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("AniversarioContr_Ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.AniversarioContr_Ven, "AniversarioContr_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("AniversarioContr_Ven")
            Else
                AniversarioContr_Ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is byte-backed. Any text other than "" is handed to SetByteAsString, which
    ''' decides whether it can be stored.
    ''' </summary>
    Public Overridable Property s_CobrarTaxaBol_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("CobrarTaxaBol_Ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.CobrarTaxaBol_Ven, "CobrarTaxaBol_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("CobrarTaxaBol_Ven")
            Else
                CobrarTaxaBol_Ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This date column follows the same rules as s_DataCessao_Ven and s_DataCancel_Ven, with all
    ''' date formatting left to the DateTime helpers.
    ''' </summary>
    Public Overridable Property s_DataCad_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("DataCad_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_Ven, "DataCad_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DataCad_Ven")
            Else
                DataCad_Ven = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is byte-backed, with the null check and the clear both keyed on
    ''' "AlmoxCentral_Ven".
    ''' </summary>
    Public Overridable Property s_AlmoxCentral_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("AlmoxCentral_Ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.AlmoxCentral_Ven, "AlmoxCentral_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("AlmoxCentral_Ven")
            Else
                AlmoxCentral_Ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is string-backed, so an empty value cannot be stored as text and becomes null
    ''' instead.
    ''' </summary>
    Public Overridable Property s_ObraFiscal_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("ObraFiscal_Ven") Then
                Return String.Empty
            End If

            Return Me.GetStringAsString(Me.GetField(fields.ObraFiscal_Ven, "ObraFiscal_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("ObraFiscal_Ven")
            Else
                ObraFiscal_Ven = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is byte-backed and follows the same conversion path as s_AlmoxCentral_Ven.
    ''' </summary>
    Public Overridable Property s_TipoVenda_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("TipoVenda_Ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.TipoVenda_Ven, "TipoVenda_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("TipoVenda_Ven")
            Else
                TipoVenda_Ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is byte-backed. As with every numeric column here, an unset value and a stored
    ''' zero read back differently: "" for null and the helper's text for zero.
    ''' </summary>
    Public Overridable Property s_DiaRepasse_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("DiaRepasse_Ven") Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.DiaRepasse_Ven, "DiaRepasse_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DiaRepasse_Ven")
            Else
                DiaRepasse_Ven = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is double-backed and paired with s_ValProvisaoLongo_Ven. Clearing one with ""
    ''' does not affect the other.
    ''' </summary>
    Public Overridable Property s_ValProvisaoCurto_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("ValProvisaoCurto_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDoubleAsString(Me.GetField(fields.ValProvisaoCurto_Ven, "ValProvisaoCurto_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("ValProvisaoCurto_Ven")
            Else
                ValProvisaoCurto_Ven = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is double-backed like s_ValProvisaoCurto_Ven and is converted by the same
    ''' helpers in both directions.
    ''' </summary>
    Public Overridable Property s_ValProvisaoLongo_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("ValProvisaoLongo_Ven") Then
                Return String.Empty
            End If

            Return Me.GetDoubleAsString(Me.GetField(fields.ValProvisaoLongo_Ven, "ValProvisaoLongo_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("ValProvisaoLongo_Ven")
            Else
                ValProvisaoLongo_Ven = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Although it sits next to two double-backed values, this column goes through the string
    ''' helpers, so its text is not converted to a number on the way in or out.
    ''' </summary>
    Public Overridable Property s_CapProvisaoCurto_Ven() As String
        Get
            'If this property is null then return string.empty
            If Me.IsColumnNull("CapProvisaoCurto_Ven") Then
                Return String.Empty
            End If

            Return Me.GetStringAsString(Me.GetField(fields.CapProvisaoCurto_Ven, "CapProvisaoCurto_Ven"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("CapProvisaoCurto_Ven")
            Else
                ' As with the other string-backed properties, a non-empty value goes through
                ' SetStringAsString into CapProvisaoCurto_Ven, and "" has already been diverted to
                ' SetColumnNull above.
                CapProvisaoCurto_Ven = Me.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

End Class
