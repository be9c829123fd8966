' Exposes columns of one database row as typed and string-valued properties on an abstract entity
' built on SqlClientEntity. Typed properties read and write a column by passing GetField both an
' entry from fields and the column's name, then calling a paired Get/Set helper for Double or
' Byte. The s_ properties wrap a column for text use: a null column reads as an empty string, and
' an empty or Nothing string writes a null. Any other text is converted by a Set...AsString helper
' and stored through the matching typed property. Each accessor repeats the column name as a
' literal in IsColumnNull, GetField and SetColumnNull, so renaming a column means changing it in
' every place.
Partial Public MustInherit Class _ModeloVenda
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Class Members Declarations "
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Read and written directly as a Double with no null test, unlike the s_ properties below, so
    ''' a null column reads as whatever GetDouble returns for it.
    ''' </summary>
    Public Overridable Property PercentHonorario_Mven() As Double
        Get
            ' The fields entry and the literal name must refer to the same column, because
            ' GetField receives both.
            Return GetDouble(GetField(fields.PercentHonorario_Mven, "PercentHonorario_Mven"))
        End Get
        Set(value As Double)
            ' Stored exactly as given, with no range check: 150 is written as 150.
            SetDouble(GetField(fields.PercentHonorario_Mven, "PercentHonorario_Mven"), value)
        End Set
    End Property

    ''' <summary>
    ''' The Byte type limits callers to 0 through 255. This accessor stores the code without
    ''' interpreting it.
    ''' </summary>
    Public Overridable Property TipoContrato_Mven() As Byte
        Get
            ' The stored Byte is returned unchanged, so comparisons against specific codes happen
            ' in the caller.
            Return GetByte(GetField(fields.TipoContrato_Mven, "TipoContrato_Mven"))
        End Get
        Set(value As Byte)
            ' A wider integer must be converted before this call, and in VB converting 300 to Byte
            ' throws OverflowException before SetByte is reached.
            SetByte(GetField(fields.TipoContrato_Mven, "TipoContrato_Mven"), value)
        End Set
    End Property

    ''' <summary>
    ''' Same direct Byte pattern as TipoContrato_Mven: no null test and no mapping of codes.
    ''' </summary>
    Public Overridable Property MetodoAmortizacao_Mven() As Byte
        Get
            Return GetByte(GetField(fields.MetodoAmortizacao_Mven, "MetodoAmortizacao_Mven"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.MetodoAmortizacao_Mven, "MetodoAmortizacao_Mven"), value)
        End Set
    End Property

    ''' <summary>
    ''' This column and IndicePrecoPosObra_Mven are separate, so setting one never changes the
    ''' other.
    ''' </summary>
    Public Overridable Property IndicePrecoPreObra_Mven() As Byte
        Get
            Return GetByte(GetField(fields.IndicePrecoPreObra_Mven, "IndicePrecoPreObra_Mven"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.IndicePrecoPreObra_Mven, "IndicePrecoPreObra_Mven"), value)
        End Set
    End Property

    ''' <summary>
    ''' Independent of IndicePrecoPreObra_Mven. Both must be set if both should change.
    ''' </summary>
    Public Overridable Property IndicePrecoPosObra_Mven() As Byte
        Get
            Return GetByte(GetField(fields.IndicePrecoPosObra_Mven, "IndicePrecoPosObra_Mven"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.IndicePrecoPosObra_Mven, "IndicePrecoPosObra_Mven"), value)
        End Set
    End Property

    ''' <summary>
    ''' Held as a Double exactly as written. No conversion to any other period or scale happens
    ''' here.
    ''' </summary>
    Public Overridable Property JurosAnualPercent_Mven() As Double
        Get
            Return GetDouble(GetField(fields.JurosAnualPercent_Mven, "JurosAnualPercent_Mven"))
        End Get
        Set(value As Double)
            SetDouble(GetField(fields.JurosAnualPercent_Mven, "JurosAnualPercent_Mven"), value)
        End Set
    End Property

    ''' <summary>
    ''' A plain Byte code with no null handling, like the other direct properties above.
    ''' </summary>
    Public Overridable Property AplicacaoJuros_Mven() As Byte
        Get
            Return GetByte(GetField(fields.AplicacaoJuros_Mven, "AplicacaoJuros_Mven"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.AplicacaoJuros_Mven, "AplicacaoJuros_Mven"), value)
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do Num_Mven como String
    ''' </summary>
    Public Overridable Property s_Num_Mven As String
        Get
            ' The null test by column name runs before GetField, so the conversion helper never
            ' receives a null value.
            If IsColumnNull("Num_Mven") Then
                ' An empty string stands for null, so text callers see no separate null state.
                Return String.Empty
            Else
                ' A non-null integer is turned into text by GetIntegerAsString.
                Return GetIntegerAsString(GetField(fields.Num_Mven, "Num_Mven"))
            End If
        End Get
        Set(value As String)
            ' VB string "=" treats Nothing as equal to String.Empty, so both Nothing and "" take
            ' the null branch, while " " does not.
            If String.Empty = value Then
                ' Writes null rather than 0, so reading back returns "" again: "" becomes null,
                ' and null becomes "".
                SetColumnNull("Num_Mven")
            Else
                ' The text is converted by SetIntegerAsString and assigned through the typed
                ' Num_Mven property, so anything that property does on set also applies here.
                Me.Num_Mven = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do Descricao_Mven como String
    ''' </summary>
    Public Overridable Property s_Descricao_Mven As String
        Get
            ' For this string column, a stored empty string and a null both read back as "", so a
            ' reader cannot tell them apart.
            If IsColumnNull("Descricao_Mven") Then
                Return String.Empty
            Else
                ' Non-null text is returned through GetStringAsString rather than read raw.
                Return GetStringAsString(GetField(fields.Descricao_Mven, "Descricao_Mven"))
            End If
        End Get
        Set(value As String)
            ' An empty string never reaches the column through this setter, because "" is always
            ' turned into null.
            If String.Empty = value Then
                SetColumnNull("Descricao_Mven")
            Else
                ' Only non-empty text arrives here. It passes through SetStringAsString before the
                ' typed property stores it.
                Me.Descricao_Mven = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do GerarResiduo_MVen como String
    ''' </summary>
    Public Overridable Property s_GerarResiduo_MVen As String
        Get
            ' The column name uses the casing GerarResiduo_MVen, and the same spelling appears in
            ' the GetField and SetColumnNull calls of this property.
            If IsColumnNull("GerarResiduo_MVen") Then
                Return String.Empty
            Else
                ' The Byte value is rendered as text, for example 1 becomes "1".
                Return GetByteAsString(GetField(fields.GerarResiduo_MVen, "GerarResiduo_MVen"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("GerarResiduo_MVen")
            Else
                ' Text such as "1" becomes Byte 1. Any number outside 0 through 255 cannot be held
                ' by the Byte property.
                Me.GerarResiduo_MVen = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do ReajusteAnual_Mven como String
    ''' </summary>
    Public Overridable Property s_ReajusteAnual_Mven As String
        Get
            ' A null column returns "" before any Byte conversion is attempted.
            If IsColumnNull("ReajusteAnual_Mven") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.ReajusteAnual_Mven, "ReajusteAnual_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ReajusteAnual_Mven")
            Else
                ' Non-empty text is converted to a Byte and stored through the typed
                ' ReajusteAnual_Mven property.
                Me.ReajusteAnual_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do CorrecaoAtr_Mven como String
    ''' </summary>
    Public Overridable Property s_CorrecaoAtr_Mven As String
        Get
            ' The same null-to-empty rule applies as for the other s_ accessors.
            If IsColumnNull("CorrecaoAtr_Mven") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CorrecaoAtr_Mven, "CorrecaoAtr_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CorrecaoAtr_Mven")
            Else
                ' The conversion goes through SetByteAsString, so input rules are whatever that
                ' helper enforces.
                Me.CorrecaoAtr_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do RetroagirIdx_Mven como String
    ''' </summary>
    Public Overridable Property s_RetroagirIdx_Mven As String
        Get
            If IsColumnNull("RetroagirIdx_Mven") Then
                Return String.Empty
            Else
                ' This column is a Short, so its text form covers -32768 through 32767 rather than
                ' a Byte's range.
                Return GetShortAsString(GetField(fields.RetroagirIdx_Mven, "RetroagirIdx_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("RetroagirIdx_Mven")
            Else
                ' Text is converted with SetShortAsString, so "-5" fits here, although it would
                ' not fit the Byte columns.
                Me.RetroagirIdx_Mven = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do JurContrato_Mven como String
    ''' </summary>
    Public Overridable Property s_JurContrato_Mven As String
        Get
            If IsColumnNull("JurContrato_Mven") Then
                Return String.Empty
            Else
                ' The Byte value is converted to text only when the column is non-null.
                Return GetByteAsString(GetField(fields.JurContrato_Mven, "JurContrato_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("JurContrato_Mven")
            Else
                ' Assigning through the typed JurContrato_Mven property keeps text writes and
                ' typed writes on one path.
                Me.JurContrato_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do CorrecaoProRata_Mven como String
    ''' </summary>
    Public Overridable Property s_CorrecaoProRata_Mven As String
        Get
            If IsColumnNull("CorrecaoProRata_Mven") Then
                Return String.Empty
            Else
                ' Returns the Byte as text. A null column already returned "" above.
                Return GetByteAsString(GetField(fields.CorrecaoProRata_Mven, "CorrecaoProRata_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CorrecaoProRata_Mven")
            Else
                ' Non-empty text is converted to a Byte and stored through CorrecaoProRata_Mven.
                Me.CorrecaoProRata_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do Adiantamento_Mven como String
    ''' </summary>
    Public Overridable Property s_Adiantamento_Mven As String
        Get
            If IsColumnNull("Adiantamento_Mven") Then
                Return String.Empty
            Else
                ' Reads the Byte as text for display or binding.
                Return GetByteAsString(GetField(fields.Adiantamento_Mven, "Adiantamento_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Adiantamento_Mven")
            Else
                ' Stores through the typed Adiantamento_Mven property after conversion by
                ' SetByteAsString.
                Me.Adiantamento_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do Multa_Mven como String
    ''' </summary>
    Public Overridable Property s_Multa_Mven As String
        Get
            If IsColumnNull("Multa_Mven") Then
                Return String.Empty
            Else
                ' GetDoubleAsString produces the text and SetDoubleAsString parses it back, so a
                ' value round-trips only if both helpers use the same format.
                Return GetDoubleAsString(GetField(fields.Multa_Mven, "Multa_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Multa_Mven")
            Else
                ' Non-empty text is parsed to a Double. A null is written only for "" or Nothing,
                ' never for "0".
                Me.Multa_Mven = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do Juros_Mven como String
    ''' </summary>
    Public Overridable Property s_Juros_Mven As String
        Get
            If IsColumnNull("Juros_Mven") Then
                Return String.Empty
            Else
                ' The Double column is converted to text in the same way as Multa_Mven.
                Return GetDoubleAsString(GetField(fields.Juros_Mven, "Juros_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Juros_Mven")
            Else
                ' The parsed Double is assigned through the typed Juros_Mven property.
                Me.Juros_Mven = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do CarenciaAtraso_Mven como String
    ''' </summary>
    Public Overridable Property s_CarenciaAtraso_Mven As String
        Get
            If IsColumnNull("CarenciaAtraso_Mven") Then
                Return String.Empty
            Else
                ' This is a Short column, so its text can be negative or larger than 255.
                Return GetShortAsString(GetField(fields.CarenciaAtraso_Mven, "CarenciaAtraso_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CarenciaAtraso_Mven")
            Else
                ' Converted with SetShortAsString and stored through the typed CarenciaAtraso_Mven
                ' property.
                Me.CarenciaAtraso_Mven = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do PlanoIndexador_Mven como String
    ''' </summary>
    Public Overridable Property s_PlanoIndexador_Mven As String
        Get
            If IsColumnNull("PlanoIndexador_Mven") Then
                Return String.Empty
            Else
                ' The Byte code is rendered as text.
                Return GetByteAsString(GetField(fields.PlanoIndexador_Mven, "PlanoIndexador_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("PlanoIndexador_Mven")
            Else
                ' Text such as "2" becomes Byte 2 through SetByteAsString.
                Me.PlanoIndexador_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do UsrCad_Mven como String
    ''' </summary>
    Public Overridable Property s_UsrCad_Mven As String
        Get
            If IsColumnNull("UsrCad_Mven") Then
                Return String.Empty
            Else
                ' String column: a null value and a stored empty string both reach the caller as
                ' "".
                Return GetStringAsString(GetField(fields.UsrCad_Mven, "UsrCad_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("UsrCad_Mven")
            Else
                ' Only non-empty text reaches SetStringAsString and the typed UsrCad_Mven
                ' property.
                Me.UsrCad_Mven = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do DataCad_Mven como String
    ''' </summary>
    Public Overridable Property s_DataCad_Mven As String
        Get
            If IsColumnNull("DataCad_Mven") Then
                Return String.Empty
            Else
                ' The DateTime text comes from GetDateTimeAsString, so its format is set by that
                ' helper.
                Return GetDateTimeAsString(GetField(fields.DataCad_Mven, "DataCad_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("DataCad_Mven")
            Else
                ' The text must be parseable by SetDateTimeAsString. An empty string clears the
                ' date to null instead of parsing.
                Me.DataCad_Mven = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do Atinat_Mven como String
    ''' </summary>
    Public Overridable Property s_Atinat_Mven As String
        Get
            If IsColumnNull("Atinat_Mven") Then
                Return String.Empty
            Else
                ' The Byte value is returned as text only when the column holds a value.
                Return GetByteAsString(GetField(fields.Atinat_Mven, "Atinat_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Atinat_Mven")
            Else
                ' Stored through the typed Atinat_Mven property after Byte conversion.
                Me.Atinat_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do AniversarioContr_Mven como String
    ''' </summary>
    Public Overridable Property s_AniversarioContr_Mven As String
        Get
            If IsColumnNull("AniversarioContr_Mven") Then
                Return String.Empty
            Else
                ' Converts the stored Byte to text.
                Return GetByteAsString(GetField(fields.AniversarioContr_Mven, "AniversarioContr_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("AniversarioContr_Mven")
            Else
                ' Non-empty text is converted to a Byte and assigned through
                ' AniversarioContr_Mven.
                Me.AniversarioContr_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do CobrarTaxaBol_Mven como String
    ''' </summary>
    Public Overridable Property s_CobrarTaxaBol_Mven As String
        Get
            If IsColumnNull("CobrarTaxaBol_Mven") Then
                Return String.Empty
            Else
                ' Returns the Byte code as text.
                Return GetByteAsString(GetField(fields.CobrarTaxaBol_Mven, "CobrarTaxaBol_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CobrarTaxaBol_Mven")
            Else
                ' Writes through the typed CobrarTaxaBol_Mven property, so typed and text writes
                ' stay consistent.
                Me.CobrarTaxaBol_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do CapProvisaoCurto_Mven como String
    ''' </summary>
    Public Overridable Property s_CapProvisaoCurto_Mven As String
        Get
            If IsColumnNull("CapProvisaoCurto_Mven") Then
                Return String.Empty
            Else
                ' String column: reading returns "" for both null and an empty value.
                Return GetStringAsString(GetField(fields.CapProvisaoCurto_Mven, "CapProvisaoCurto_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CapProvisaoCurto_Mven")
            Else
                ' Non-empty text only, because "" was already turned into null above.
                Me.CapProvisaoCurto_Mven = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do CapProvisaoLongo_Mven como String
    ''' </summary>
    Public Overridable Property s_CapProvisaoLongo_Mven As String
        Get
            ' The null test comes first, so GetField is not reached for a null column.
            If IsColumnNull("CapProvisaoLongo_Mven") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapProvisaoLongo_Mven, "CapProvisaoLongo_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CapProvisaoLongo_Mven")
            Else
                ' Stored through the typed CapProvisaoLongo_Mven property after SetStringAsString.
                Me.CapProvisaoLongo_Mven = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do CarenciaAtrasoCorrecao_Mven como String
    ''' </summary>
    Public Overridable Property s_CarenciaAtrasoCorrecao_Mven As String
        Get
            If IsColumnNull("CarenciaAtrasoCorrecao_Mven") Then
                Return String.Empty
            Else
                ' A Short column, read as text in the same way as CarenciaAtraso_Mven.
                Return GetShortAsString(GetField(fields.CarenciaAtrasoCorrecao_Mven, "CarenciaAtrasoCorrecao_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CarenciaAtrasoCorrecao_Mven")
            Else
                ' Text is converted with SetShortAsString before assignment.
                Me.CarenciaAtrasoCorrecao_Mven = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do AntecipaCorrecao_Mven como String
    ''' </summary>
    Public Overridable Property s_AntecipaCorrecao_Mven As String
        Get
            If IsColumnNull("AntecipaCorrecao_Mven") Then
                Return String.Empty
            Else
                ' The Byte code is rendered as text.
                Return GetByteAsString(GetField(fields.AntecipaCorrecao_Mven, "AntecipaCorrecao_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("AntecipaCorrecao_Mven")
            Else
                ' Converted to a Byte and stored through AntecipaCorrecao_Mven.
                Me.AntecipaCorrecao_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do CobrarJurosRecPosChave_Mven como String
    ''' </summary>
    Public Overridable Property s_CobrarJurosRecPosChave_Mven As String
        Get
            If IsColumnNull("CobrarJurosRecPosChave_Mven") Then
                Return String.Empty
            Else
                ' The Byte code is returned as text.
                Return GetByteAsString(GetField(fields.CobrarJurosRecPosChave_Mven, "CobrarJurosRecPosChave_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CobrarJurosRecPosChave_Mven")
            Else
                ' Assigned through the typed CobrarJurosRecPosChave_Mven property.
                Me.CobrarJurosRecPosChave_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do MultaFracionada_Mven como String
    ''' </summary>
    Public Overridable Property s_MultaFracionada_Mven As String
        Get
            If IsColumnNull("MultaFracionada_Mven") Then
                Return String.Empty
            Else
                ' Boolean column: with the null branch, this property has three states, "" for
                ' null plus the two Boolean texts.
                Return GetBooleanAsString(GetField(fields.MultaFracionada_Mven, "MultaFracionada_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("MultaFracionada_Mven")
            Else
                ' Non-empty text is converted by SetBooleanAsString, so whichever true/false
                ' spellings that helper accepts are the valid inputs.
                Me.MultaFracionada_Mven = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do AntecipaJurosLinear_mven como String
    ''' </summary>
    Public Overridable Property s_AntecipaJurosLinear_mven As String
        Get
            If IsColumnNull("AntecipaJurosLinear_mven") Then
                Return String.Empty
            Else
                ' The Boolean is converted to text, and a null column returns "" instead of a
                ' default false.
                Return GetBooleanAsString(GetField(fields.AntecipaJurosLinear_mven, "AntecipaJurosLinear_mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("AntecipaJurosLinear_mven")
            Else
                ' Writing "" clears the column to null rather than setting false.
                Me.AntecipaJurosLinear_mven = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do PeriodoMesReajuste_Mven como String
    ''' </summary>
    Public Overridable Property s_PeriodoMesReajuste_Mven As String
        Get
            If IsColumnNull("PeriodoMesReajuste_Mven") Then
                Return String.Empty
            Else
                ' A Short column, so the text form is not limited to the Byte range.
                Return GetShortAsString(GetField(fields.PeriodoMesReajuste_Mven, "PeriodoMesReajuste_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("PeriodoMesReajuste_Mven")
            Else
                ' Converted by SetShortAsString and stored through PeriodoMesReajuste_Mven.
                Me.PeriodoMesReajuste_Mven = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do ZerarCorrecaoNegativa_Mven como String
    ''' </summary>
    Public Overridable Property s_ZerarCorrecaoNegativa_Mven As String
        Get
            If IsColumnNull("ZerarCorrecaoNegativa_Mven") Then
                Return String.Empty
            Else
                ' Boolean read as text, and a null stays distinct from false by returning "".
                Return GetBooleanAsString(GetField(fields.ZerarCorrecaoNegativa_Mven, "ZerarCorrecaoNegativa_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ZerarCorrecaoNegativa_Mven")
            Else
                ' Assigned through the typed ZerarCorrecaoNegativa_Mven property after conversion.
                Me.ZerarCorrecaoNegativa_Mven = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do JuroAtrasoMensal_mven como String
    ''' </summary>
    Public Overridable Property s_JuroAtrasoMensal_mven As String
        Get
            If IsColumnNull("JuroAtrasoMensal_mven") Then
                Return String.Empty
            Else
                ' Same three-state text form as the other Boolean s_ properties.
                Return GetBooleanAsString(GetField(fields.JuroAtrasoMensal_mven, "JuroAtrasoMensal_mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("JuroAtrasoMensal_mven")
            Else
                ' SetBooleanAsString decides which text becomes true or false.
                Me.JuroAtrasoMensal_mven = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do CorrecaoCrescente_Mven como String
    ''' </summary>
    Public Overridable Property s_CorrecaoCrescente_Mven As String
        Get
            If IsColumnNull("CorrecaoCrescente_Mven") Then
                Return String.Empty
            Else
                ' The Boolean is rendered as text only when the column is non-null.
                Return GetBooleanAsString(GetField(fields.CorrecaoCrescente_Mven, "CorrecaoCrescente_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CorrecaoCrescente_Mven")
            Else
                ' Stored through the typed CorrecaoCrescente_Mven property.
                Me.CorrecaoCrescente_Mven = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do CorrecaoAtrasoPerson_mven como String
    ''' </summary>
    Public Overridable Property s_CorrecaoAtrasoPerson_mven As String
        Get
            If IsColumnNull("CorrecaoAtrasoPerson_mven") Then
                Return String.Empty
            Else
                ' A null column returns "" rather than a Boolean text.
                Return GetBooleanAsString(GetField(fields.CorrecaoAtrasoPerson_mven, "CorrecaoAtrasoPerson_mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CorrecaoAtrasoPerson_mven")
            Else
                ' Non-empty text is converted to a Boolean before assignment.
                Me.CorrecaoAtrasoPerson_mven = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do DiaRepasse_Mven como String
    ''' </summary>
    Public Overridable Property s_DiaRepasse_Mven As String
        Get
            If IsColumnNull("DiaRepasse_Mven") Then
                Return String.Empty
            Else
                ' The Byte column is returned as text, for example 10 becomes "10".
                Return GetByteAsString(GetField(fields.DiaRepasse_Mven, "DiaRepasse_Mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("DiaRepasse_Mven")
            Else
                ' Text is converted by SetByteAsString, so a value over 255 cannot be stored in
                ' this Byte column.
                Me.DiaRepasse_Mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do Anexos_mven como String
    ''' </summary>
    Public Overridable Property s_Anexos_mven As String
        Get
            If IsColumnNull("Anexos_mven") Then
                Return String.Empty
            Else
                ' Converts the stored Byte to text.
                Return GetByteAsString(GetField(fields.Anexos_mven, "Anexos_mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Anexos_mven")
            Else
                ' Stored through the typed Anexos_mven property after Byte conversion.
                Me.Anexos_mven = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna/Configura o Valor do PendAprov_mven como String
    ''' </summary>
    Public Overridable Property s_PendAprov_mven As String
        Get
            If IsColumnNull("PendAprov_mven") Then
                Return String.Empty
            Else
                ' Boolean read as text. Null reads as "", which callers must not treat as false.
                Return GetBooleanAsString(GetField(fields.PendAprov_mven, "PendAprov_mven"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("PendAprov_mven")
            Else
                ' Assigned through the typed PendAprov_mven property. Passing "" or Nothing
                ' instead writes null.
                Me.PendAprov_mven = SetBooleanAsString(value)
            End If
        End Set
    End Property

#End Region

End Class
