Partial Public MustInherit Class _VendasRecebidas
    Inherits Talledex.UAU.DAL.SqlClientEntity

    '//
    '// SHORT String: String que contém representação de valor short
    '//
    ''' <summary>
    ''' SHORT String: String que contém representação de valor short
    ''' </summary>
    Public Overridable Property s_Empresa_vrec As String
        Get
            ' The null test runs before GetField, so the conversion helper is never handed a
            ' null column. A null reads back as empty text, which is the same text the setter
            ' turns into null, so a read followed by a write leaves the column null.
            If IsColumnNull("Empresa_vrec") Then
                Return String.Empty
            Else
                ' The column name given to IsColumnNull, GetField and SetColumnNull must be
                ' the same text, with the lowercase "vrec" kept as it stands. If they drift
                ' apart, the null test and the read refer to different columns.
                Return GetShortAsString(
                            GetField(fields.Empresa_vrec, "Empresa_vrec"))
            End If
        End Get
        Set(value As String)
            ' In Visual Basic, = treats Nothing as equal to String.Empty, so assigning either
            ' one stores a database null. Only exactly empty text counts: text made of spaces
            ' is not empty and goes on to the conversion.
            If String.Empty = value Then
                SetColumnNull("Empresa_vrec")
            Else
                ' No check happens in this setter: any non-empty text goes straight to
                ' SetShortAsString. Whatever that helper does with text it cannot convert is
                ' what the caller sees.
                Empresa_vrec = SetShortAsString(value)
            End If
        End Set
    End Property

    '//
    '// INTEGER String: String que contém representação de valor integer
    '//
    ''' <summary>
    ''' INTEGER String: String que contém representação de valor integer
    ''' </summary>
    Public Overridable Property s_Num_VRec As String
        Get
            ' A null Num_VRec reads as empty text rather than zero. Callers that parse this
            ' result must handle the empty case before converting.
            If IsColumnNull("Num_VRec") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(
                            GetField(fields.Num_VRec, "Num_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Num_VRec")
            Else
                ' Non-empty text is handed unchecked to SetIntegerAsString and assigned
                ' through the typed Num_VRec member.
                Num_VRec = SetIntegerAsString(value)
            End If
        End Set
    End Property

    '//
    '// STRING String: String que contém representação de valor string
    '//
    ''' <summary>
    ''' STRING String: String que contém representação de valor string
    ''' </summary>
    Public Overridable Property s_Obra_VRec As String
        Get
            ' This getter alone cannot tell a null Obra_VRec from one holding text that
            ' converts to empty. Both come back as String.Empty.
            If IsColumnNull("Obra_VRec") Then
                Return String.Empty
            Else
                Return GetStringAsString(
                            GetField(fields.Obra_VRec, "Obra_VRec"))
            End If
        End Get
        Set(value As String)
            ' An empty value for this text column is always stored as null, never as an empty
            ' string. Once saved, a blank Obra_VRec and a missing one read back the same.
            If String.Empty = value Then
                SetColumnNull("Obra_VRec")
            Else
                Obra_VRec = SetStringAsString(value)
            End If
        End Set
    End Property

    '//
    '// INTEGER String: String que contém representação de valor integer
    '//
    ''' <summary>
    ''' INTEGER String: String que contém representação de valor integer
    ''' </summary>
    Public Overridable Property s_Contrato_VRec As String
        Get
            ' A null Contrato_VRec comes back as empty text, never as "0".
            If IsColumnNull("Contrato_VRec") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(
                            GetField(fields.Contrato_VRec, "Contrato_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Contrato_VRec")
            Else
                ' Only non-empty text reaches SetIntegerAsString; empty text and Nothing were
                ' diverted to SetColumnNull above.
                Contrato_VRec = SetIntegerAsString(value)
            End If
        End Set
    End Property

    '//
    '// INTEGER String: String que contém representação de valor integer
    '//
    ''' <summary>
    ''' INTEGER String: String que contém representação de valor integer
    ''' </summary>
    Public Overridable Property s_Vendedor_VRec As String
        Get
            ' A null Vendedor_VRec reads as empty text, so an empty result means no value
            ' rather than zero.
            If IsColumnNull("Vendedor_VRec") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(
                            GetField(fields.Vendedor_VRec, "Vendedor_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Vendedor_VRec")
            Else
                ' Text given here must be in a form SetIntegerAsString accepts; nothing is
                ' checked before the call.
                Vendedor_VRec = SetIntegerAsString(value)
            End If
        End Set
    End Property

    '//
    '// INTEGER String: String que contém representação de valor integer
    '//
    ''' <summary>
    ''' INTEGER String: String que contém representação de valor integer
    ''' </summary>
    Public Overridable Property s_Cliente_VRec As String
        Get
            ' A null Cliente_VRec reads as empty text.
            If IsColumnNull("Cliente_VRec") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(
                            GetField(fields.Cliente_VRec, "Cliente_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Cliente_VRec")
            Else
                ' Empty text or Nothing clears Cliente_VRec to null; any other text is
                ' converted without a check here.
                Cliente_VRec = SetIntegerAsString(value)
            End If
        End Set
    End Property

    '//
    '// DOUBLE String: String que contém representação de valor double
    '//
    ''' <summary>
    ''' DOUBLE String: String que contém representação de valor double
    ''' </summary>
    Public Overridable Property s_ValorTot_VRec As String
        Get
            ' A null ValorTot_VRec comes back as empty text, not "0". Code that adds amounts
            ' must treat empty as missing.
            If IsColumnNull("ValorTot_VRec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(
                            GetField(fields.ValorTot_VRec, "ValorTot_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ValorTot_VRec")
            Else
                ' Any text other than empty goes straight to SetDoubleAsString. How decimal
                ' separators are read is decided there, not here.
                ValorTot_VRec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    '//
    '// DOUBLE String: String que contém representação de valor double
    '//
    ''' <summary>
    ''' DOUBLE String: String que contém representação de valor double
    ''' </summary>
    Public Overridable Property s_Juros_VRec As String
        Get
            ' A null Juros_VRec reads as empty text, so a missing value and a zero value come
            ' back differently.
            If IsColumnNull("Juros_VRec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(
                            GetField(fields.Juros_VRec, "Juros_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Juros_VRec")
            Else
                ' Empty text stores null; to record zero, pass a zero value, not a blank.
                Juros_VRec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    '//
    '// DOUBLE String: String que contém representação de valor double
    '//
    ''' <summary>
    ''' DOUBLE String: String que contém representação de valor double
    ''' </summary>
    Public Overridable Property s_Multa_VRec As String
        Get
            ' A null Multa_VRec reads as empty text, not zero.
            If IsColumnNull("Multa_VRec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(
                            GetField(fields.Multa_VRec, "Multa_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Multa_VRec")
            Else
                ' Empty text stores null rather than zero; other text goes unchecked to
                ' SetDoubleAsString.
                Multa_VRec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    '//
    '// DOUBLE String: String que contém representação de valor double
    '//
    ''' <summary>
    ''' DOUBLE String: String que contém representação de valor double
    ''' </summary>
    Public Overridable Property s_Desconto_VRec As String
        Get
            ' A null Desconto_VRec reads as empty text.
            If IsColumnNull("Desconto_VRec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(
                            GetField(fields.Desconto_VRec, "Desconto_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Desconto_VRec")
            Else
                ' To store a zero discount, pass text for zero. Blank text clears the column
                ' to null.
                Desconto_VRec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    '//
    '// STRING String: String que contém representação de valor string
    '//
    ''' <summary>
    ''' STRING String: String que contém representação de valor string
    ''' </summary>
    Public Overridable Property s_User_VRec As String
        Get
            ' A null User_VRec reads as empty text, the same as a blank one.
            If IsColumnNull("User_VRec") Then
                Return String.Empty
            Else
                Return GetStringAsString(
                            GetField(fields.User_VRec, "User_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("User_VRec")
            Else
                ' An empty User_VRec is never written as an empty string; it becomes null at
                ' the branch above.
                User_VRec = SetStringAsString(value)
            End If
        End Set
    End Property

    '//
    '// STRING String: String que contém representação de valor string
    '//
    ''' <summary>
    ''' STRING String: String que contém representação de valor string
    ''' </summary>
    Public Overridable Property s_IntExt_VRec As String
        Get
            ' A null IntExt_VRec reads as empty text.
            If IsColumnNull("IntExt_VRec") Then
                Return String.Empty
            Else
                Return GetStringAsString(
                            GetField(fields.IntExt_VRec, "IntExt_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("IntExt_VRec")
            Else
                ' Empty text becomes null; any other text is passed on unchanged by this
                ' property.
                IntExt_VRec = SetStringAsString(value)
            End If
        End Set
    End Property

    '//
    '// DATETIME String: String que contém representação de valor datetime
    '//
    ''' <summary>
    ''' DATETIME String: String que contém representação de valor datetime
    ''' </summary>
    Public Overridable Property s_Data_VRec As String
        Get
            ' A null Data_VRec reads as empty text. The text of a non-null date is produced by
            ' GetDateTimeAsString.
            If IsColumnNull("Data_VRec") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(
                            GetField(fields.Data_VRec, "Data_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Data_VRec")
            Else
                ' The date text is not checked here; it must be in a form SetDateTimeAsString
                ' accepts.
                Data_VRec = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_Status_VRec As String
        Get
            ' A null Status_VRec reads as empty text, which is distinct from "0".
            If IsColumnNull("Status_VRec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.Status_VRec, "Status_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Status_VRec")
            Else
                ' Non-empty text is handed unchecked to SetByteAsString.
                Status_VRec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// STRING String: String que contém representação de valor string
    '//
    ''' <summary>
    ''' STRING String: String que contém representação de valor string
    ''' </summary>
    Public Overridable Property s_UserStatus_VRec As String
        Get
            ' A null UserStatus_VRec reads as empty text.
            If IsColumnNull("UserStatus_VRec") Then
                Return String.Empty
            Else
                Return GetStringAsString(
                            GetField(fields.UserStatus_VRec, "UserStatus_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("UserStatus_VRec")
            Else
                ' Empty text never reaches here; it clears UserStatus_VRec to null instead.
                UserStatus_VRec = SetStringAsString(value)
            End If
        End Set
    End Property

    '//
    '// DOUBLE String: String que contém representação de valor double
    '//
    ''' <summary>
    ''' DOUBLE String: String que contém representação de valor double
    ''' </summary>
    Public Overridable Property s_Acrescimo_VRec As String
        Get
            ' A null Acrescimo_VRec reads as empty text rather than zero.
            If IsColumnNull("Acrescimo_VRec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(
                            GetField(fields.Acrescimo_VRec, "Acrescimo_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Acrescimo_VRec")
            Else
                ' Blank text stores null, not zero; other text goes unchecked to
                ' SetDoubleAsString.
                Acrescimo_VRec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_PlanoIndexador_VRec As String
        Get
            ' A null PlanoIndexador_VRec reads as empty text.
            If IsColumnNull("PlanoIndexador_VRec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.PlanoIndexador_VRec, "PlanoIndexador_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("PlanoIndexador_VRec")
            Else
                PlanoIndexador_VRec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_JurContrato_VRec As String
        Get
            ' A null JurContrato_VRec reads as empty text, distinct from "0".
            If IsColumnNull("JurContrato_VRec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.JurContrato_VRec, "JurContrato_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("JurContrato_VRec")
            Else
                JurContrato_VRec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_Adiantamento_VRec As String
        Get
            ' A null Adiantamento_VRec reads as empty text.
            If IsColumnNull("Adiantamento_VRec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.Adiantamento_VRec, "Adiantamento_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Adiantamento_VRec")
            Else
                Adiantamento_VRec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// STRING String: String que contém representação de valor string
    '//
    ''' <summary>
    ''' STRING String: String que contém representação de valor string
    ''' </summary>
    Public Overridable Property s_StatusEscritura_VRec As String
        Get
            ' A null StatusEscritura_VRec and a blank one both read as empty text.
            If IsColumnNull("StatusEscritura_VRec") Then
                Return String.Empty
            Else
                Return GetStringAsString(
                            GetField(fields.StatusEscritura_VRec, "StatusEscritura_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("StatusEscritura_VRec")
            Else
                StatusEscritura_VRec = SetStringAsString(value)
            End If
        End Set
    End Property

    '//
    '// STRING String: String que contém representação de valor string
    '//
    ''' <summary>
    ''' STRING String: String que contém representação de valor string
    ''' </summary>
    Public Overridable Property s_StatusCobranca_VRec As String
        Get
            ' A null StatusCobranca_VRec and a blank one both read as empty text.
            If IsColumnNull("StatusCobranca_VRec") Then
                Return String.Empty
            Else
                Return GetStringAsString(
                            GetField(fields.StatusCobranca_VRec, "StatusCobranca_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("StatusCobranca_VRec")
            Else
                StatusCobranca_VRec = SetStringAsString(value)
            End If
        End Set
    End Property

    '//
    '// DOUBLE String: String que contém representação de valor double
    '//
    ''' <summary>
    ''' DOUBLE String: String que contém representação de valor double
    ''' </summary>
    Public Overridable Property s_VlrCorretagem_VRec As String
        Get
            ' A null VlrCorretagem_VRec reads as empty text, not zero.
            If IsColumnNull("VlrCorretagem_VRec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(
                            GetField(fields.VlrCorretagem_VRec, "VlrCorretagem_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("VlrCorretagem_VRec")
            Else
                VlrCorretagem_VRec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    '//
    '// DOUBLE String: String que contém representação de valor double
    '//
    ''' <summary>
    ''' DOUBLE String: String que contém representação de valor double
    ''' </summary>
    Public Overridable Property s_VlrLiberarCorretor_VRec As String
        Get
            ' A null VlrLiberarCorretor_VRec reads as empty text, not zero.
            If IsColumnNull("VlrLiberarCorretor_VRec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(
                            GetField(fields.VlrLiberarCorretor_VRec, "VlrLiberarCorretor_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("VlrLiberarCorretor_VRec")
            Else
                ' Blank text stores null rather than zero.
                VlrLiberarCorretor_VRec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_ReajusteAnual_VRec As String
        Get
            ' A null ReajusteAnual_VRec reads as empty text.
            If IsColumnNull("ReajusteAnual_VRec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.ReajusteAnual_VRec, "ReajusteAnual_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ReajusteAnual_VRec")
            Else
                ReajusteAnual_VRec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_GerarResiduo_VRec As String
        Get
            ' A null GerarResiduo_VRec reads as empty text, which is distinct from "0".
            If IsColumnNull("GerarResiduo_VRec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.GerarResiduo_VRec, "GerarResiduo_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("GerarResiduo_VRec")
            Else
                GerarResiduo_VRec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// SHORT String: String que contém representação de valor short
    '//
    ''' <summary>
    ''' SHORT String: String que contém representação de valor short
    ''' </summary>
    Public Overridable Property s_CarenciaAtraso_VRec As String
        Get
            ' A null CarenciaAtraso_VRec reads as empty text rather than zero.
            If IsColumnNull("CarenciaAtraso_VRec") Then
                Return String.Empty
            Else
                Return GetShortAsString(
                            GetField(fields.CarenciaAtraso_VRec, "CarenciaAtraso_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CarenciaAtraso_VRec")
            Else
                CarenciaAtraso_VRec = SetShortAsString(value)
            End If
        End Set
    End Property

    '//
    '// SHORT String: String que contém representação de valor short
    '//
    ''' <summary>
    ''' SHORT String: String que contém representação de valor short
    ''' </summary>
    Public Overridable Property s_RetroagirIdx_VRec As String
        Get
            ' A null RetroagirIdx_VRec reads as empty text.
            If IsColumnNull("RetroagirIdx_VRec") Then
                Return String.Empty
            Else
                Return GetShortAsString(
                            GetField(fields.RetroagirIdx_VRec, "RetroagirIdx_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("RetroagirIdx_VRec")
            Else
                RetroagirIdx_VRec = SetShortAsString(value)
            End If
        End Set
    End Property

    '//
    '// DATETIME String: String que contém representação de valor datetime
    '//
    ''' <summary>
    ''' DATETIME String: String que contém representação de valor datetime
    ''' </summary>
    Public Overridable Property s_DataBaseResiduo_Vrec As String
        Get
            ' The name here ends in "Vrec", and it must match in all three calls of this
            ' property.
            If IsColumnNull("DataBaseResiduo_Vrec") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(
                            GetField(fields.DataBaseResiduo_Vrec, "DataBaseResiduo_Vrec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("DataBaseResiduo_Vrec")
            Else
                DataBaseResiduo_Vrec = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_CorrecaoAtr_VRec As String
        Get
            ' A null CorrecaoAtr_VRec reads as empty text.
            If IsColumnNull("CorrecaoAtr_VRec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.CorrecaoAtr_VRec, "CorrecaoAtr_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CorrecaoAtr_VRec")
            Else
                CorrecaoAtr_VRec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_CorrecaoProRata_VRec As String
        Get
            ' A null CorrecaoProRata_VRec reads as empty text.
            If IsColumnNull("CorrecaoProRata_VRec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.CorrecaoProRata_VRec, "CorrecaoProRata_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CorrecaoProRata_VRec")
            Else
                CorrecaoProRata_VRec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_Anexos_Vrec As String
        Get
            ' The name here ends in "Vrec"; it must stay the same in all three calls.
            If IsColumnNull("Anexos_Vrec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.Anexos_Vrec, "Anexos_Vrec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Anexos_Vrec")
            Else
                Anexos_Vrec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// DATETIME String: String que contém representação de valor datetime
    '//
    ''' <summary>
    ''' DATETIME String: String que contém representação de valor datetime
    ''' </summary>
    Public Overridable Property s_DataCessao_Vrec As String
        Get
            ' A null DataCessao_Vrec reads as empty text, so an empty result means no date is
            ' stored.
            If IsColumnNull("DataCessao_Vrec") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(
                            GetField(fields.DataCessao_Vrec, "DataCessao_Vrec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("DataCessao_Vrec")
            Else
                ' Date text is not checked here before SetDateTimeAsString.
                DataCessao_Vrec = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    '//
    '// DATETIME String: String que contém representação de valor datetime
    '//
    ''' <summary>
    ''' DATETIME String: String que contém representação de valor datetime
    ''' </summary>
    Public Overridable Property s_DataCancel_Vrec As String
        Get
            ' A null DataCancel_Vrec reads as empty text, so an empty result means no date is
            ' stored.
            If IsColumnNull("DataCancel_Vrec") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(
                            GetField(fields.DataCancel_Vrec, "DataCancel_Vrec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                ' Passing empty text or Nothing clears the date back to null.
                SetColumnNull("DataCancel_Vrec")
            Else
                DataCancel_Vrec = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    '//
    '// SHORT String: String que contém representação de valor short
    '//
    ''' <summary>
    ''' SHORT String: String que contém representação de valor short
    ''' </summary>
    Public Overridable Property s_CodDvg_Vrec As String
        Get
            ' A null CodDvg_Vrec reads as empty text.
            If IsColumnNull("CodDvg_Vrec") Then
                Return String.Empty
            Else
                Return GetShortAsString(
                            GetField(fields.CodDvg_Vrec, "CodDvg_Vrec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CodDvg_Vrec")
            Else
                CodDvg_Vrec = SetShortAsString(value)
            End If
        End Set
    End Property

    '//
    '// SHORT String: String que contém representação de valor short
    '//
    ''' <summary>
    ''' SHORT String: String que contém representação de valor short
    ''' </summary>
    Public Overridable Property s_NumFin_Vrec As String
        Get
            ' A null NumFin_Vrec reads as empty text rather than zero.
            If IsColumnNull("NumFin_Vrec") Then
                Return String.Empty
            Else
                Return GetShortAsString(
                            GetField(fields.NumFin_Vrec, "NumFin_Vrec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumFin_Vrec")
            Else
                NumFin_Vrec = SetShortAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_AniversarioContr_Vrec As String
        Get
            ' A null AniversarioContr_Vrec reads as empty text.
            If IsColumnNull("AniversarioContr_Vrec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.AniversarioContr_Vrec, "AniversarioContr_Vrec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("AniversarioContr_Vrec")
            Else
                AniversarioContr_Vrec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_CobrarTaxaBol_Vrec As String
        Get
            ' A null CobrarTaxaBol_Vrec reads as empty text, distinct from "0".
            If IsColumnNull("CobrarTaxaBol_Vrec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.CobrarTaxaBol_Vrec, "CobrarTaxaBol_Vrec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CobrarTaxaBol_Vrec")
            Else
                CobrarTaxaBol_Vrec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// DATETIME String: String que contém representação de valor datetime
    '//
    ''' <summary>
    ''' DATETIME String: String que contém representação de valor datetime
    ''' </summary>
    Public Overridable Property s_DataCad_Vrec As String
        Get
            ' A null DataCad_Vrec reads as empty text.
            If IsColumnNull("DataCad_Vrec") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(
                            GetField(fields.DataCad_Vrec, "DataCad_Vrec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("DataCad_Vrec")
            Else
                DataCad_Vrec = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_AlmoxCentral_Vrec As String
        Get
            ' A null AlmoxCentral_Vrec reads as empty text.
            If IsColumnNull("AlmoxCentral_Vrec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.AlmoxCentral_Vrec, "AlmoxCentral_Vrec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("AlmoxCentral_Vrec")
            Else
                AlmoxCentral_Vrec = SetByteAsString(value)
            End If
        End Set
    End Property

    '//
    '// STRING String: String que contém representação de valor string
    '//
    ''' <summary>
    ''' STRING String: String que contém representação de valor string
    ''' </summary>
    Public Overridable Property s_ObraFiscal_Vrec As String
        Get
            ' A null ObraFiscal_Vrec and a blank one both read as empty text.
            If IsColumnNull("ObraFiscal_Vrec") Then
                Return String.Empty
            Else
                Return GetStringAsString(
                            GetField(fields.ObraFiscal_Vrec, "ObraFiscal_Vrec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ObraFiscal_Vrec")
            Else
                ' An empty ObraFiscal_Vrec is never stored as an empty string; it becomes null
                ' at the branch above.
                ObraFiscal_Vrec = SetStringAsString(value)
            End If
        End Set
    End Property

    '//
    '// BYTE String: String que contém representação de valor byte
    '//
    ''' <summary>
    ''' BYTE String: String que contém representação de valor byte
    ''' </summary>
    Public Overridable Property s_TipoVenda_VRec As String
        Get
            ' A null TipoVenda_VRec reads as empty text, distinct from "0".
            If IsColumnNull("TipoVenda_VRec") Then
                Return String.Empty
            Else
                Return GetByteAsString(
                            GetField(fields.TipoVenda_VRec, "TipoVenda_VRec"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("TipoVenda_VRec")
            Else
                TipoVenda_VRec = SetByteAsString(value)
            End If
        End Set
    End Property

End Class
