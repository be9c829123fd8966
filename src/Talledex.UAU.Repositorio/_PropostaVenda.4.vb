' Exposes columns of this SqlClientEntity-derived entity as String properties, each a thin wrapper
' over the typed property of the same name. Every getter first calls IsColumnNull with the column
' name and returns String.Empty for a null column. Otherwise it reads the value with GetField,
' passing both the fields member and the column name, and formats it with the Get…AsString helper
' that matches the column's type. Every setter works the other way: an empty string (or Nothing)
' clears the column with SetColumnNull, and any other text is converted by the matching
' Set…AsString helper and assigned to the typed property. Each column name appears as a literal
' three times per property, so all three must be kept in step.
Imports System
Imports Talledex.UAU.DAL
Imports System.Data.SqlTypes
Imports UAUADODB


Partial Public MustInherit Class _PropostaVenda
    Inherits SqlClientEntity


    #Region "Propriedades da Entidade"

        
        ''' <summary>
        ''' String view of PeriodoMesReajuste_pven, read and written through the short helper pair;
        ''' null and "" map to each other, so a cleared column reads back as "" and writing ""
        ''' clears it again.
        ''' </summary>
        Public Overridable Property s_PeriodoMesReajuste_pven() As String
            Get
                ' The null check comes before GetField, so the conversion helper in the next
                ' return is only reached for a column that holds a value.
                If Me.IsColumnNull("PeriodoMesReajuste_pven") Then
                    Return String.Empty
                End If
                ' GetField gets both the fields member and the literal name; both must name the
                ' same column as the literals used in IsColumnNull and SetColumnNull, or reads and
                ' null checks would look at different columns.
                Return Me.GetShortAsString(Me.GetField(fields.PeriodoMesReajuste_pven, "PeriodoMesReajuste_pven"))
            End Get
            Set(ByVal Value As String)
                ' VB's string = treats Nothing as equal to String.Empty, so assigning Nothing also
                ' takes this branch and nulls the column; a blank such as " " is not equal and
                ' goes on to the converter.
                If (String.Empty = value) Then
                    Me.SetColumnNull("PeriodoMesReajuste_pven")
                    ' Exit Property skips the typed assignment below, so the column stays null
                    ' instead of being written with a converted value.
                    Exit Property
                End If
                ' Non-empty text is converted by SetShortAsString and stored through the typed
                ' property; how text that does not parse is handled depends on that helper, not on
                ' this setter.
                Me.PeriodoMesReajuste_pven = Me.SetShortAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Date column exposed as text; a value read here and written back unchanged round-trips
        ''' only if GetDateTimeAsString and SetDateTimeAsString agree on the text format, which this
        ''' property does not choose.
        ''' </summary>
        Public Overridable Property s_DataProposta_pven() As String
            Get
                If Me.IsColumnNull("DataProposta_pven") Then
                    Return String.Empty
                End If
                ' Formatting of the stored date to text happens entirely in GetDateTimeAsString;
                ' this line adds no culture or pattern of its own.
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataProposta_pven, "DataProposta_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("DataProposta_pven")
                    Exit Property
                End If
                Me.DataProposta_pven = Me.SetDateTimeAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean column with three string states: "" for null, or the text GetBooleanAsString
        ''' gives for each stored value, so null stays distinct from false.
        ''' </summary>
        Public Overridable Property s_ZerarCorrecaoNegativa_pven() As String
            Get
                If Me.IsColumnNull("ZerarCorrecaoNegativa_pven") Then
                    Return String.Empty
                End If
                ' Only a non-null column gets here, so the text returned is always one that
                ' GetBooleanAsString produced from a stored value.
                Return Me.GetBooleanAsString(Me.GetField(fields.ZerarCorrecaoNegativa_pven, "ZerarCorrecaoNegativa_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("ZerarCorrecaoNegativa_pven")
                    Exit Property
                End If
                ' Text other than "" is handed to SetBooleanAsString as is; the setter itself does
                ' no trimming or case handling of the input.
                Me.ZerarCorrecaoNegativa_pven = Me.SetBooleanAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean column with the same pattern: reading "" means the column is null, not false,
        ''' and writing "" restores null rather than storing false.
        ''' </summary>
        Public Overridable Property s_JuroAtrasoMensal_pven() As String
            Get
                If Me.IsColumnNull("JuroAtrasoMensal_pven") Then
                    Return String.Empty
                End If
                Return Me.GetBooleanAsString(Me.GetField(fields.JuroAtrasoMensal_pven, "JuroAtrasoMensal_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("JuroAtrasoMensal_pven")
                    Exit Property
                End If
                Me.JuroAtrasoMensal_pven = Me.SetBooleanAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Same boolean wrapper; callers that treat "" as false must do so themselves, because this
        ''' property keeps null and false apart.
        ''' </summary>
        Public Overridable Property s_CorrecaoCrescente_pven() As String
            Get
                If Me.IsColumnNull("CorrecaoCrescente_pven") Then
                    Return String.Empty
                End If
                Return Me.GetBooleanAsString(Me.GetField(fields.CorrecaoCrescente_pven, "CorrecaoCrescente_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("CorrecaoCrescente_pven")
                    Exit Property
                End If
                Me.CorrecaoCrescente_pven = Me.SetBooleanAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean wrapper for CorrecaoAtrasoPerson_pven; the literal name appears in IsColumnNull,
        ''' GetField and SetColumnNull and must stay identical in all three.
        ''' </summary>
        Public Overridable Property s_CorrecaoAtrasoPerson_pven() As String
            Get
                If Me.IsColumnNull("CorrecaoAtrasoPerson_pven") Then
                    Return String.Empty
                End If
                Return Me.GetBooleanAsString(Me.GetField(fields.CorrecaoAtrasoPerson_pven, "CorrecaoAtrasoPerson_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("CorrecaoAtrasoPerson_pven")
                    Exit Property
                End If
                Me.CorrecaoAtrasoPerson_pven = Me.SetBooleanAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Byte-typed column exposed as text through GetByteAsString and SetByteAsString; a cleared
        ''' column reads as "", not as "0".
        ''' </summary>
        Public Overridable Property s_JurosAnual_pven() As String
            Get
                If Me.IsColumnNull("JurosAnual_pven") Then
                    Return String.Empty
                End If
                ' A stored zero is not null, so it passes the check above and is formatted by the
                ' helper instead of returning "".
                Return Me.GetByteAsString(Me.GetField(fields.JurosAnual_pven, "JurosAnual_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("JurosAnual_pven")
                    Exit Property
                End If
                Me.JurosAnual_pven = Me.SetByteAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Short-typed column, same as s_PeriodoMesReajuste_pven: "" reads back for null, and
        ''' writing "" nulls the column instead of storing zero.
        ''' </summary>
        Public Overridable Property s_PeriodoMesJuros_pven() As String
            Get
                If Me.IsColumnNull("PeriodoMesJuros_pven") Then
                    Return String.Empty
                End If
                Return Me.GetShortAsString(Me.GetField(fields.PeriodoMesJuros_pven, "PeriodoMesJuros_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("PeriodoMesJuros_pven")
                    Exit Property
                End If
                Me.PeriodoMesJuros_pven = Me.SetShortAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean wrapper; "" on read marks a null column, and any non-empty write goes through
        ''' SetBooleanAsString into the typed property.
        ''' </summary>
        Public Overridable Property s_AnteciparCorrecaoProxPer_pven() As String
            Get
                If Me.IsColumnNull("AnteciparCorrecaoProxPer_pven") Then
                    Return String.Empty
                End If
                Return Me.GetBooleanAsString(Me.GetField(fields.AnteciparCorrecaoProxPer_pven, "AnteciparCorrecaoProxPer_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("AnteciparCorrecaoProxPer_pven")
                    Exit Property
                End If
                Me.AnteciparCorrecaoProxPer_pven = Me.SetBooleanAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Byte-typed column handled through the byte helper pair; clearing it needs "" or Nothing,
        ''' since "0" is converted and stored as a value.
        ''' </summary>
        Public Overridable Property s_Anexos_pven() As String
            Get
                If Me.IsColumnNull("Anexos_pven") Then
                    Return String.Empty
                End If
                Return Me.GetByteAsString(Me.GetField(fields.Anexos_pven, "Anexos_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("Anexos_pven")
                    Exit Property
                End If
                Me.Anexos_pven = Me.SetByteAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Double column as text: GetDoubleAsString formats a non-null value and SetDoubleAsString
        ''' parses non-empty input, with number formatting left entirely to those helpers.
        ''' </summary>
        Public Overridable Property s_PorcOportunidade_pven() As String
            Get
                If Me.IsColumnNull("PorcOportunidade_pven") Then
                    Return String.Empty
                End If
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcOportunidade_pven, "PorcOportunidade_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("PorcOportunidade_pven")
                    Exit Property
                End If
                ' Input such as "0" is not empty, so it is converted and stored as a value; only
                ' "" or Nothing makes the column null.
                Me.PorcOportunidade_pven = Me.SetDoubleAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean wrapper following the shared pattern, with null reported as "" and kept apart
        ''' from the false value.
        ''' </summary>
        Public Overridable Property s_AteHabiteSe_pven() As String
            Get
                If Me.IsColumnNull("AteHabiteSe_pven") Then
                    Return String.Empty
                End If
                Return Me.GetBooleanAsString(Me.GetField(fields.AteHabiteSe_pven, "AteHabiteSe_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("AteHabiteSe_pven")
                    Exit Property
                End If
                Me.AteHabiteSe_pven = Me.SetBooleanAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean wrapper for RET_pven; the name is used as it stands in every call, so renaming
        ''' the column means changing all three literals and the fields member.
        ''' </summary>
        Public Overridable Property s_RET_pven() As String
            Get
                If Me.IsColumnNull("RET_pven") Then
                    Return String.Empty
                End If
                Return Me.GetBooleanAsString(Me.GetField(fields.RET_pven, "RET_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("RET_pven")
                    Exit Property
                End If
                Me.RET_pven = Me.SetBooleanAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Short-typed column read and written through the short helper pair, with "" standing for
        ''' null both ways.
        ''' </summary>
        Public Overridable Property s_NumRet_pven() As String
            Get
                If Me.IsColumnNull("NumRet_pven") Then
                    Return String.Empty
                End If
                Return Me.GetShortAsString(Me.GetField(fields.NumRet_pven, "NumRet_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("NumRet_pven")
                    Exit Property
                End If
                Me.NumRet_pven = Me.SetShortAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Integer column through GetIntegerAsString and SetIntegerAsString; example: writing ""
        ''' nulls it and a read then returns "", while writing "0" stores zero, which the same
        ''' helper then formats back to text.
        ''' </summary>
        Public Overridable Property s_NumCsf_pven() As String
            Get
                If Me.IsColumnNull("NumCsf_pven") Then
                    Return String.Empty
                End If
                Return Me.GetIntegerAsString(Me.GetField(fields.NumCsf_pven, "NumCsf_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("NumCsf_pven")
                    Exit Property
                End If
                Me.NumCsf_pven = Me.SetIntegerAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Date column using the same DateTime helper pair as s_DataProposta_pven, so the two
        ''' accept and produce text in the same way.
        ''' </summary>
        Public Overridable Property s_DataIniContrato_pven() As String
            Get
                If Me.IsColumnNull("DataIniContrato_pven") Then
                    Return String.Empty
                End If
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataIniContrato_pven, "DataIniContrato_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("DataIniContrato_pven")
                    Exit Property
                End If
                Me.DataIniContrato_pven = Me.SetDateTimeAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Date column paired with s_DataIniContrato_pven by name, but each property reads and
        ''' writes only its own column and nothing here compares the two dates.
        ''' </summary>
        Public Overridable Property s_DataFimContrato_pven() As String
            Get
                If Me.IsColumnNull("DataFimContrato_pven") Then
                    Return String.Empty
                End If
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataFimContrato_pven, "DataFimContrato_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("DataFimContrato_pven")
                    Exit Property
                End If
                Me.DataFimContrato_pven = Me.SetDateTimeAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Byte-typed column exposed as text; the setter does not check the value against any set
        ''' of allowed codes before assigning it.
        ''' </summary>
        Public Overridable Property s_TipoFianca_pven() As String
            Get
                If Me.IsColumnNull("TipoFianca_pven") Then
                    Return String.Empty
                End If
                Return Me.GetByteAsString(Me.GetField(fields.TipoFianca_pven, "TipoFianca_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("TipoFianca_pven")
                    Exit Property
                End If
                Me.TipoFianca_pven = Me.SetByteAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' String column passed through GetStringAsString and SetStringAsString; because "" is
        ''' turned into null on write and null reads as "", an empty string can never be stored
        ''' through this property.
        ''' </summary>
        Public Overridable Property s_Txt1Fianca_pven() As String
            Get
                If Me.IsColumnNull("Txt1Fianca_pven") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(fields.Txt1Fianca_pven, "Txt1Fianca_pven"))
            End Get
            Set(ByVal Value As String)
                ' For text columns this branch means an empty string written by a caller arrives
                ' in the column as null, not as a zero-length value.
                If (String.Empty = value) Then
                    Me.SetColumnNull("Txt1Fianca_pven")
                    Exit Property
                End If
                Me.Txt1Fianca_pven = Me.SetStringAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Text column with the same empty-to-null rule as s_Txt1Fianca_pven; a caller reading ""
        ''' cannot tell whether the column was null or held empty text written another way.
        ''' </summary>
        Public Overridable Property s_Txt2Fianca_pven() As String
            Get
                If Me.IsColumnNull("Txt2Fianca_pven") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(fields.Txt2Fianca_pven, "Txt2Fianca_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("Txt2Fianca_pven")
                    Exit Property
                End If
                Me.Txt2Fianca_pven = Me.SetStringAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Third text column of the same group; each of the three is read and written on its own,
        ''' with no shared state between them.
        ''' </summary>
        Public Overridable Property s_Txt3Fianca_pven() As String
            Get
                If Me.IsColumnNull("Txt3Fianca_pven") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(fields.Txt3Fianca_pven, "Txt3Fianca_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("Txt3Fianca_pven")
                    Exit Property
                End If
                Me.Txt3Fianca_pven = Me.SetStringAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Date column handled through the DateTime helper pair, with "" meaning null in both
        ''' directions.
        ''' </summary>
        Public Overridable Property s_DataFianca_pven() As String
            Get
                If Me.IsColumnNull("DataFianca_pven") Then
                    Return String.Empty
                End If
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataFianca_pven, "DataFianca_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("DataFianca_pven")
                    Exit Property
                End If
                Me.DataFianca_pven = Me.SetDateTimeAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Double column handled like s_PorcOportunidade_pven; a stored zero reads as formatted
        ''' text, only null reads as "".
        ''' </summary>
        Public Overridable Property s_ValFianca_pven() As String
            Get
                If Me.IsColumnNull("ValFianca_pven") Then
                    Return String.Empty
                End If
                Return Me.GetDoubleAsString(Me.GetField(fields.ValFianca_pven, "ValFianca_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("ValFianca_pven")
                    Exit Property
                End If
                Me.ValFianca_pven = Me.SetDoubleAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Text column; a value of only spaces is not String.Empty, so it skips the null branch and
        ''' is passed to SetStringAsString.
        ''' </summary>
        Public Overridable Property s_NomeSegIncendio_pven() As String
            Get
                If Me.IsColumnNull("NomeSegIncendio_pven") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(fields.NomeSegIncendio_pven, "NomeSegIncendio_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("NomeSegIncendio_pven")
                    Exit Property
                End If
                Me.NomeSegIncendio_pven = Me.SetStringAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Text column following the string pattern; an empty input always becomes null, never an
        ''' empty value.
        ''' </summary>
        Public Overridable Property s_ApoliceSegIncendio_pven() As String
            Get
                If Me.IsColumnNull("ApoliceSegIncendio_pven") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(fields.ApoliceSegIncendio_pven, "ApoliceSegIncendio_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("ApoliceSegIncendio_pven")
                    Exit Property
                End If
                Me.ApoliceSegIncendio_pven = Me.SetStringAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Double column through the double helper pair; "" clears it, and any other text is parsed
        ''' by SetDoubleAsString.
        ''' </summary>
        Public Overridable Property s_ValSegIncendio_pven() As String
            Get
                If Me.IsColumnNull("ValSegIncendio_pven") Then
                    Return String.Empty
                End If
                Return Me.GetDoubleAsString(Me.GetField(fields.ValSegIncendio_pven, "ValSegIncendio_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("ValSegIncendio_pven")
                    Exit Property
                End If
                Me.ValSegIncendio_pven = Me.SetDoubleAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Date column; a round trip through this property depends on the DateTime helpers agreeing
        ''' on the text form.
        ''' </summary>
        Public Overridable Property s_DataVencSegIncendio_pven() As String
            Get
                If Me.IsColumnNull("DataVencSegIncendio_pven") Then
                    Return String.Empty
                End If
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataVencSegIncendio_pven, "DataVencSegIncendio_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("DataVencSegIncendio_pven")
                    Exit Property
                End If
                Me.DataVencSegIncendio_pven = Me.SetDateTimeAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Text column using the string helper pair, with empty input mapped to null.
        ''' </summary>
        Public Overridable Property s_ContratoCEF_pven() As String
            Get
                If Me.IsColumnNull("ContratoCEF_pven") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(fields.ContratoCEF_pven, "ContratoCEF_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("ContratoCEF_pven")
                    Exit Property
                End If
                Me.ContratoCEF_pven = Me.SetStringAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Text column; this setter applies no length limit or trimming before SetStringAsString.
        ''' </summary>
        Public Overridable Property s_HistLanc_pven() As String
            Get
                If Me.IsColumnNull("HistLanc_pven") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(fields.HistLanc_pven, "HistLanc_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("HistLanc_pven")
                    Exit Property
                End If
                Me.HistLanc_pven = Me.SetStringAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Text column with the same pattern as s_HistLanc_pven, but it reads and writes its own
        ''' column only.
        ''' </summary>
        Public Overridable Property s_HistLancRec_pven() As String
            Get
                If Me.IsColumnNull("HistLancRec_pven") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(fields.HistLancRec_pven, "HistLancRec_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("HistLancRec_pven")
                    Exit Property
                End If
                Me.HistLancRec_pven = Me.SetStringAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Third text column of the same family; "" and Nothing both clear it.
        ''' </summary>
        Public Overridable Property s_HistLancJurosCorrecao_pven() As String
            Get
                If Me.IsColumnNull("HistLancJurosCorrecao_pven") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(fields.HistLancJurosCorrecao_pven, "HistLancJurosCorrecao_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("HistLancJurosCorrecao_pven")
                    Exit Property
                End If
                Me.HistLancJurosCorrecao_pven = Me.SetStringAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean wrapper; null reads as "" and is kept distinct from false.
        ''' </summary>
        Public Overridable Property s_SPEDPisCofins_pven() As String
            Get
                If Me.IsColumnNull("SPEDPisCofins_pven") Then
                    Return String.Empty
                End If
                Return Me.GetBooleanAsString(Me.GetField(fields.SPEDPisCofins_pven, "SPEDPisCofins_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("SPEDPisCofins_pven")
                    Exit Property
                End If
                Me.SPEDPisCofins_pven = Me.SetBooleanAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Byte-typed column through the byte helper pair; the value is not checked against allowed
        ''' codes here.
        ''' </summary>
        Public Overridable Property s_Atividade_pven() As String
            Get
                If Me.IsColumnNull("Atividade_pven") Then
                    Return String.Empty
                End If
                Return Me.GetByteAsString(Me.GetField(fields.Atividade_pven, "Atividade_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("Atividade_pven")
                    Exit Property
                End If
                Me.Atividade_pven = Me.SetByteAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Byte-typed column; the setter does no range check of its own, so any limit on the stored
        ''' number comes only from SetByteAsString and the typed property.
        ''' </summary>
        Public Overridable Property s_DiaRepasse_pven() As String
            Get
                If Me.IsColumnNull("DiaRepasse_pven") Then
                    Return String.Empty
                End If
                Return Me.GetByteAsString(Me.GetField(fields.DiaRepasse_pven, "DiaRepasse_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("DiaRepasse_pven")
                    Exit Property
                End If
                Me.DiaRepasse_pven = Me.SetByteAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Byte-typed column read and written as text; "" means null, and a non-empty value is
        ''' converted before assignment.
        ''' </summary>
        Public Overridable Property s_CobrarImposto_pven() As String
            Get
                If Me.IsColumnNull("CobrarImposto_pven") Then
                    Return String.Empty
                End If
                Return Me.GetByteAsString(Me.GetField(fields.CobrarImposto_pven, "CobrarImposto_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("CobrarImposto_pven")
                    Exit Property
                End If
                Me.CobrarImposto_pven = Me.SetByteAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Byte-typed column with the same mapping as s_CobrarImposto_pven, kept in its own column.
        ''' </summary>
        Public Overridable Property s_CobrarTaxaAdm_pven() As String
            Get
                If Me.IsColumnNull("CobrarTaxaAdm_pven") Then
                    Return String.Empty
                End If
                Return Me.GetByteAsString(Me.GetField(fields.CobrarTaxaAdm_pven, "CobrarTaxaAdm_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("CobrarTaxaAdm_pven")
                    Exit Property
                End If
                Me.CobrarTaxaAdm_pven = Me.SetByteAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Integer column through the integer helper pair, as in s_NumCsf_pven: "" reads back for
        ''' null, and "0" is stored as a value.
        ''' </summary>
        Public Overridable Property s_NumPcb_pven() As String
            Get
                If Me.IsColumnNull("NumPcb_pven") Then
                    Return String.Empty
                End If
                Return Me.GetIntegerAsString(Me.GetField(fields.NumPcb_pven, "NumPcb_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("NumPcb_pven")
                    Exit Property
                End If
                Me.NumPcb_pven = Me.SetIntegerAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean wrapper following the shared pattern; a write of "" clears the column instead of
        ''' setting false.
        ''' </summary>
        Public Overridable Property s_UtilizarDescUltimaParc_pven() As String
            Get
                If Me.IsColumnNull("UtilizarDescUltimaParc_pven") Then
                    Return String.Empty
                End If
                Return Me.GetBooleanAsString(Me.GetField(fields.UtilizarDescUltimaParc_pven, "UtilizarDescUltimaParc_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("UtilizarDescUltimaParc_pven")
                    Exit Property
                End If
                Me.UtilizarDescUltimaParc_pven = Me.SetBooleanAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Byte-typed column exposed as text; writing "" removes the stored value by setting the
        ''' column to null.
        ''' </summary>
        Public Overridable Property s_TipoContrato_pven() As String
            Get
                If Me.IsColumnNull("TipoContrato_pven") Then
                    Return String.Empty
                End If
                Return Me.GetByteAsString(Me.GetField(fields.TipoContrato_pven, "TipoContrato_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("TipoContrato_pven")
                    Exit Property
                End If
                Me.TipoContrato_pven = Me.SetByteAsString(value)
            End Set
        End Property

        ''' <summary>
        ''' Last byte-typed wrapper, with the same three-literal rule: IsColumnNull, GetField and
        ''' SetColumnNull must all name MetodoAmortizacao_pven.
        ''' </summary>
        Public Overridable Property s_MetodoAmortizacao_pven() As String
            Get
                If Me.IsColumnNull("MetodoAmortizacao_pven") Then
                    Return String.Empty
                End If
                Return Me.GetByteAsString(Me.GetField(fields.MetodoAmortizacao_pven, "MetodoAmortizacao_pven"))
            End Get
            Set(ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull("MetodoAmortizacao_pven")
                    Exit Property
                End If
                ' The converted value goes through the typed property rather than straight to the
                ' column, so the typed setter's own handling applies to it.
                Me.MetodoAmortizacao_pven = Me.SetByteAsString(value)
            End Set
        End Property

    #End Region
    
End Class
