' Gives each parcel column a text view, so callers such as a form or a text import can read and
' write every value as a String whatever its stored type. Each getter checks the column for null
' first, and only then fetches it with GetField and turns it into text with a type-specific
' helper. Each setter runs the other way: an empty value marks the column null and stops, and any
' other value goes through the matching Set…AsString helper into the typed property of the same
' name. No property shares state with another, so they can be read or written in any order.
Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public MustInherit Class _ModVenParcela
    Inherits SqlClientEntity

#Region "Propriedades do Anexo Parcela"

    ''' <summary>
    ''' Text view of TipoPar_MvPar, a string column. Its getter and setter show the pattern that
    ''' every property in this region repeats, so the notes here hold for the rest.
    ''' </summary>
    Public Overridable Property s_TipoPar_MvPar() As String
        Get
            ' The null check comes before GetField, so a conversion helper never receives a null.
            ' A null column reads back as an empty string.
            If IsColumnNull("TipoPar_MvPar") Then
                Return String.Empty
            End If
            ' The column name is passed as a literal alongside fields.TipoPar_MvPar. The same
            ' literal is also used by IsColumnNull and SetColumnNull, so renaming the column means
            ' changing all three strings together.
            Return GetStringAsString(GetField(fields.TipoPar_MvPar, "TipoPar_MvPar"))
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so both clear the
            ' column. A value made only of spaces is not empty and goes on to conversion.
            If String.Empty = Value Then
                SetColumnNull("TipoPar_MvPar")
                ' Exit Property skips the assignment below, so clearing never calls a conversion
                ' helper. Setting "" and then reading therefore gives "" back.
                Exit Property
            End If
            ' Non-empty text is written through the typed property rather than straight into the
            ' field, so any logic in that property's setter still runs.
            Me.TipoPar_MvPar = SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. The getter gives its text form, and the setter parses text back with
    ''' SetIntegerAsString. For example, "" makes the column null, while "12" is passed to the
    ''' helper to become an Integer.
    ''' </summary>
    Public Overridable Property s_Qtde_MvPar() As String
        Get
            If IsColumnNull("Qtde_MvPar") Then
                Return String.Empty
            End If
            ' GetIntegerAsString runs only on a non-null value, because the null case has already
            ' returned.
            Return GetIntegerAsString(GetField(fields.Qtde_MvPar, "Qtde_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Qtde_MvPar")
                Exit Property
            End If
            ' What happens with text that does not parse (for example "abc") is decided by
            ' SetIntegerAsString, not by this property.
            Me.Qtde_MvPar = SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' String column handled the same way as TipoPar_MvPar. Because "" means null, an empty string
    ''' can never be stored here as a real value.
    ''' </summary>
    Public Overridable Property s_Reajuste_MvPar() As String
        Get
            If IsColumnNull("Reajuste_MvPar") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.Reajuste_MvPar, "Reajuste_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Reajuste_MvPar")
                Exit Property
            End If
            Me.Reajuste_MvPar = SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. An empty string and null cannot be told apart through this property; only
    ''' the typed property can hold a stored value separately.
    ''' </summary>
    Public Overridable Property s_PlanoIdx_MvPar() As String
        Get
            If IsColumnNull("PlanoIdx_MvPar") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.PlanoIdx_MvPar, "PlanoIdx_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PlanoIdx_MvPar")
                Exit Property
            End If
            Me.PlanoIdx_MvPar = SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column. Reading and writing round-trip through text, so the helpers decide the
    ''' decimal separator and the formatting.
    ''' </summary>
    Public Overridable Property s_Juros_MvPar() As String
        Get
            If IsColumnNull("Juros_MvPar") Then
                Return String.Empty
            End If
            ' The text form of the double comes only from GetDoubleAsString, so its precision and
            ' culture depend on that helper.
            Return GetDoubleAsString(GetField(fields.Juros_MvPar, "Juros_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Juros_MvPar")
                Exit Property
            End If
            ' Any non-empty text is handed to SetDoubleAsString, and that helper alone settles how
            ' the text becomes a Double.
            Me.Juros_MvPar = SetDoubleAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column, converted with the Short helpers. Any check that a value fits the Short range
    ''' is left to SetShortAsString.
    ''' </summary>
    Public Overridable Property s_Amortizacao_MvPar() As String
        Get
            If IsColumnNull("Amortizacao_MvPar") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.Amortizacao_MvPar, "Amortizacao_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Amortizacao_MvPar")
                Exit Property
            End If
            Me.Amortizacao_MvPar = SetShortAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column. Like the other Byte columns in this region, it is read and written as text
    ''' through GetByteAsString and SetByteAsString.
    ''' </summary>
    Public Overridable Property s_PossuiCorrecao_MvPar() As String
        Get
            If IsColumnNull("PossuiCorrecao_MvPar") Then
                Return String.Empty
            End If
            ' GetByteAsString is reached only when the column holds a value.
            Return GetByteAsString(GetField(fields.PossuiCorrecao_MvPar, "PossuiCorrecao_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PossuiCorrecao_MvPar")
                Exit Property
            End If
            Me.PossuiCorrecao_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' String column. The text goes through SetStringAsString before it reaches the typed property.
    ''' </summary>
    Public Overridable Property s_Frequencia_MvPar() As String
        Get
            If IsColumnNull("Frequencia_MvPar") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.Frequencia_MvPar, "Frequencia_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Frequencia_MvPar")
                Exit Property
            End If
            Me.Frequencia_MvPar = SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column. It follows the same null and empty-string rules as s_Juros_MvPar.
    ''' </summary>
    Public Overridable Property s_PorcParc_MvPar() As String
        Get
            If IsColumnNull("PorcParc_MvPar") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.PorcParc_MvPar, "PorcParc_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcParc_MvPar")
                Exit Property
            End If
            Me.PorcParc_MvPar = SetDoubleAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column read and written as text. Null and "" map onto each other, just as they do for
    ''' every other property here.
    ''' </summary>
    Public Overridable Property s_DtJurosComJuros_MvPar() As String
        Get
            If IsColumnNull("DtJurosComJuros_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.DtJurosComJuros_MvPar, "DtJurosComJuros_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DtJurosComJuros_MvPar")
                Exit Property
            End If
            Me.DtJurosComJuros_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. Dates pass through text in both directions, so the date format is set by
    ''' the DateTime helpers.
    ''' </summary>
    Public Overridable Property s_DataIniParc_MvPar() As String
        Get
            If IsColumnNull("DataIniParc_MvPar") Then
                Return String.Empty
            End If
            ' A null date reads back as "" and never as a default DateTime, because the null check
            ' returns first.
            Return GetDateTimeAsString(GetField(fields.DataIniParc_MvPar, "DataIniParc_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataIniParc_MvPar")
                Exit Property
            End If
            ' Date text other than "" is parsed by SetDateTimeAsString. Whether a given date
            ' string is accepted depends on that helper.
            Me.DataIniParc_MvPar = SetDateTimeAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column. It follows the shared pattern: null reads as "", and "" writes null.
    ''' </summary>
    Public Overridable Property s_BuscaDtContrParc_MvPar() As String
        Get
            If IsColumnNull("BuscaDtContrParc_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.BuscaDtContrParc_MvPar, "BuscaDtContrParc_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("BuscaDtContrParc_MvPar")
                Exit Property
            End If
            Me.BuscaDtContrParc_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. It is handled the same way as s_DataIniParc_MvPar.
    ''' </summary>
    Public Overridable Property s_DataIniReaj_MvPar() As String
        Get
            If IsColumnNull("DataIniReaj_MvPar") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataIniReaj_MvPar, "DataIniReaj_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataIniReaj_MvPar")
                Exit Property
            End If
            Me.DataIniReaj_MvPar = SetDateTimeAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the shared null-to-empty mapping.
    ''' </summary>
    Public Overridable Property s_BuscaDtContrReaj_MvPar() As String
        Get
            If IsColumnNull("BuscaDtContrReaj_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.BuscaDtContrReaj_MvPar, "BuscaDtContrReaj_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("BuscaDtContrReaj_MvPar")
                Exit Property
            End If
            Me.BuscaDtContrReaj_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column. The text it shows and the text it accepts are both decided by the Boolean
    ''' helpers.
    ''' </summary>
    Public Overridable Property s_TipoValor_MvPar() As String
        Get
            If IsColumnNull("TipoValor_MvPar") Then
                Return String.Empty
            End If
            ' GetBooleanAsString sees only non-null values, so a missing flag reads as "" and not
            ' as a false value.
            Return GetBooleanAsString(GetField(fields.TipoValor_MvPar, "TipoValor_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoValor_MvPar")
                Exit Property
            End If
            Me.TipoValor_MvPar = SetBooleanAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column. An empty string clears it to null, which is a third state alongside the two
    ''' Boolean values.
    ''' </summary>
    Public Overridable Property s_QtdeParcelaCalculado_MvPar() As String
        Get
            If IsColumnNull("QtdeParcelaCalculado_MvPar") Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.QtdeParcelaCalculado_MvPar, "QtdeParcelaCalculado_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdeParcelaCalculado_MvPar")
                Exit Property
            End If
            Me.QtdeParcelaCalculado_MvPar = SetBooleanAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column with the same text round-trip as the other date properties.
    ''' </summary>
    Public Overridable Property s_DataIniJuros_MvPar() As String
        Get
            If IsColumnNull("DataIniJuros_MvPar") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataIniJuros_MvPar, "DataIniJuros_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataIniJuros_MvPar")
                Exit Property
            End If
            Me.DataIniJuros_MvPar = SetDateTimeAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column, following the shared pattern.
    ''' </summary>
    Public Overridable Property s_BuscaDtContrJuros_MvPar() As String
        Get
            If IsColumnNull("BuscaDtContrJuros_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.BuscaDtContrJuros_MvPar, "BuscaDtContrJuros_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("BuscaDtContrJuros_MvPar")
                Exit Property
            End If
            Me.BuscaDtContrJuros_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column. Its text conversion is done by the Double helpers.
    ''' </summary>
    Public Overridable Property s_PorcSegJuros_MvPar() As String
        Get
            If IsColumnNull("PorcSegJuros_MvPar") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.PorcSegJuros_MvPar, "PorcSegJuros_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcSegJuros_MvPar")
                Exit Property
            End If
            Me.PorcSegJuros_MvPar = SetDoubleAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. A null value reads as "", and writing "" makes it null again.
    ''' </summary>
    Public Overridable Property s_DataSegJuros_MvPar() As String
        Get
            If IsColumnNull("DataSegJuros_MvPar") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataSegJuros_MvPar, "DataSegJuros_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataSegJuros_MvPar")
                Exit Property
            End If
            Me.DataSegJuros_MvPar = SetDateTimeAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column. The column name literal here ends in lowercase "mvpar", and this exact
    ''' spelling is used in every call, so any change must keep all of them matching.
    ''' </summary>
    Public Overridable Property s_CarenciaAtraso_mvpar() As String
        Get
            If IsColumnNull("CarenciaAtraso_mvpar") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.CarenciaAtraso_mvpar, "CarenciaAtraso_mvpar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CarenciaAtraso_mvpar")
                Exit Property
            End If
            ' Non-empty text is parsed by SetShortAsString before it is assigned.
            Me.CarenciaAtraso_mvpar = SetShortAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column. It uses the same lowercase-suffix column name as s_CarenciaAtraso_mvpar,
    ''' repeated in each call.
    ''' </summary>
    Public Overridable Property s_CarenciaAtrasoCorrecao_mvpar() As String
        Get
            If IsColumnNull("CarenciaAtrasoCorrecao_mvpar") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.CarenciaAtrasoCorrecao_mvpar, "CarenciaAtrasoCorrecao_mvpar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CarenciaAtrasoCorrecao_mvpar")
                Exit Property
            End If
            Me.CarenciaAtrasoCorrecao_mvpar = SetShortAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column, even though its name suggests a flag. Its text form comes from
    ''' GetShortAsString, not from a Boolean helper.
    ''' </summary>
    Public Overridable Property s_CobrarJurosProRata_mvpar() As String
        Get
            If IsColumnNull("CobrarJurosProRata_mvpar") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.CobrarJurosProRata_mvpar, "CobrarJurosProRata_mvpar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarJurosProRata_mvpar")
                Exit Property
            End If
            Me.CobrarJurosProRata_mvpar = SetShortAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. It reads and writes text through the Integer helpers.
    ''' </summary>
    Public Overridable Property s_QtdDifMesesDtContrReaj_MvPar() As String
        Get
            If IsColumnNull("QtdDifMesesDtContrReaj_MvPar") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.QtdDifMesesDtContrReaj_MvPar, "QtdDifMesesDtContrReaj_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdDifMesesDtContrReaj_MvPar")
                Exit Property
            End If
            Me.QtdDifMesesDtContrReaj_MvPar = SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column with the same pattern as s_QtdDifMesesDtContrReaj_MvPar.
    ''' </summary>
    Public Overridable Property s_QtdDifMesesDtContrJuros_MvPar() As String
        Get
            If IsColumnNull("QtdDifMesesDtContrJuros_MvPar") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.QtdDifMesesDtContrJuros_MvPar, "QtdDifMesesDtContrJuros_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdDifMesesDtContrJuros_MvPar")
                Exit Property
            End If
            Me.QtdDifMesesDtContrJuros_MvPar = SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Null and "" correspond in both directions.
    ''' </summary>
    Public Overridable Property s_QtdDifMesesDtContrParc_MvPar() As String
        Get
            If IsColumnNull("QtdDifMesesDtContrParc_MvPar") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.QtdDifMesesDtContrParc_MvPar, "QtdDifMesesDtContrParc_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdDifMesesDtContrParc_MvPar")
                Exit Property
            End If
            Me.QtdDifMesesDtContrParc_MvPar = SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column. Unlike the Short-typed s_CobrarJurosProRata_mvpar, it converts with the
    ''' Boolean helpers.
    ''' </summary>
    Public Overridable Property s_CobrarJurosProRataPrimeiroMes_MvPar() As String
        Get
            If IsColumnNull("CobrarJurosProRataPrimeiroMes_MvPar") Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.CobrarJurosProRataPrimeiroMes_MvPar, "CobrarJurosProRataPrimeiroMes_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarJurosProRataPrimeiroMes_MvPar")
                Exit Property
            End If
            Me.CobrarJurosProRataPrimeiroMes_MvPar = SetBooleanAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column following the shared text pattern.
    ''' </summary>
    Public Overridable Property s_Competencia_MvPar() As String
        Get
            If IsColumnNull("Competencia_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.Competencia_MvPar, "Competencia_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Competencia_MvPar")
                Exit Property
            End If
            Me.Competencia_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column. An empty string clears it to null instead of storing a value.
    ''' </summary>
    Public Overridable Property s_TipoParcContrato_MvPar() As String
        Get
            If IsColumnNull("TipoParcContrato_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.TipoParcContrato_MvPar, "TipoParcContrato_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoParcContrato_MvPar")
                Exit Property
            End If
            Me.TipoParcContrato_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Text such as "7" is parsed by SetIntegerAsString, and "" nulls the column.
    ''' </summary>
    Public Overridable Property s_NumCtp_MvPar() As String
        Get
            If IsColumnNull("NumCtp_MvPar") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.NumCtp_MvPar, "NumCtp_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumCtp_MvPar")
                Exit Property
            End If
            Me.NumCtp_MvPar = SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the shared null and empty handling.
    ''' </summary>
    Public Overridable Property s_OrigemCusta_MvPar() As String
        Get
            If IsColumnNull("OrigemCusta_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.OrigemCusta_MvPar, "OrigemCusta_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("OrigemCusta_MvPar")
                Exit Property
            End If
            Me.OrigemCusta_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column. The Cobrar… columns below all use the Byte helpers, so each is stored as a Byte
    ''' and not as a Boolean.
    ''' </summary>
    Public Overridable Property s_CobrarMulta_MvPar() As String
        Get
            If IsColumnNull("CobrarMulta_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CobrarMulta_MvPar, "CobrarMulta_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarMulta_MvPar")
                Exit Property
            End If
            Me.CobrarMulta_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column, handled like s_CobrarMulta_MvPar.
    ''' </summary>
    Public Overridable Property s_CobrarJurosAtr_MvPar() As String
        Get
            If IsColumnNull("CobrarJurosAtr_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CobrarJurosAtr_MvPar, "CobrarJurosAtr_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarJurosAtr_MvPar")
                Exit Property
            End If
            Me.CobrarJurosAtr_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column, following the same text pattern.
    ''' </summary>
    Public Overridable Property s_CobrarTxAdm_MvPar() As String
        Get
            If IsColumnNull("CobrarTxAdm_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CobrarTxAdm_MvPar, "CobrarTxAdm_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarTxAdm_MvPar")
                Exit Property
            End If
            Me.CobrarTxAdm_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column. A null value reads as "".
    ''' </summary>
    Public Overridable Property s_CobrarImposto_MvPar() As String
        Get
            If IsColumnNull("CobrarImposto_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CobrarImposto_MvPar, "CobrarImposto_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarImposto_MvPar")
                Exit Property
            End If
            Me.CobrarImposto_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column. Writing "" clears it.
    ''' </summary>
    Public Overridable Property s_CobrarCorrecao_MvPar() As String
        Get
            If IsColumnNull("CobrarCorrecao_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CobrarCorrecao_MvPar, "CobrarCorrecao_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarCorrecao_MvPar")
                Exit Property
            End If
            Me.CobrarCorrecao_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the shared conversion through GetByteAsString and SetByteAsString.
    ''' </summary>
    Public Overridable Property s_CobrarCPMF_MvPar() As String
        Get
            If IsColumnNull("CobrarCPMF_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CobrarCPMF_MvPar, "CobrarCPMF_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarCPMF_MvPar")
                Exit Property
            End If
            Me.CobrarCPMF_MvPar = SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column and the last property in the region. It follows the same null check, GetField
    ''' lookup and conversion order as all the others.
    ''' </summary>
    Public Overridable Property s_RepassarLocador_MvPar() As String
        Get
            If IsColumnNull("RepassarLocador_MvPar") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.RepassarLocador_MvPar, "RepassarLocador_MvPar"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("RepassarLocador_MvPar")
                Exit Property
            End If
            ' As in every setter here, only non-empty text reaches the typed property, through
            ' SetByteAsString.
            Me.RepassarLocador_MvPar = SetByteAsString(Value)
        End Set
    End Property

#End Region

End Class
