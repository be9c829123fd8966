' Exposes columns of the _Vendas entity as string-valued properties, each prefixed s_ and paired
' with a typed property of the same column name. Every getter returns String.Empty when the column
' is null. Otherwise it reads the value through GetField, using the column's fields entry and its
' name, and formats it with the converter for the column's type: string, short, byte, date, double
' or boolean. Every setter treats empty text as a request to null the column and returns early.
' Any other text is converted by the matching SetXAsString helper and assigned through the typed
' property, so null and empty text are interchangeable at this layer and all parsing and
' formatting is left to the paired helpers.
Partial Public MustInherit Class _Vendas

    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region " Properties "


    '=================================================================================
    ' _Vendas.MyFields.CapProvisaoLongo_Ven
    '=================================================================================
    Public Overridable Property s_CapProvisaoLongo_Ven() As String

        Get
            ' The null test runs before GetField, so a null CapProvisaoLongo_Ven column returns
            ' String.Empty without the field value or the string converter being touched at all.
            If IsColumnNull("CapProvisaoLongo_Ven") Then Return String.Empty
            ' The column name literal appears here, in IsColumnNull and in SetColumnNull, and
            ' nothing in this code ties the three together, so renaming a column means changing
            ' all three strings alongside the fields entry.
            Return GetStringAsString(GetField(fields.CapProvisaoLongo_Ven, "CapProvisaoLongo_Ven"))
        End Get

        Set(ByVal Value As String)
            ' In Visual Basic, = on strings counts Nothing as equal to String.Empty, so assigning
            ' either Nothing or "" takes this branch and nulls the column.
            If String.Empty = Value Then
                ' A database null is written instead of empty text, so this string column cannot
                ' hold an empty string through this property; reading it back returns String.Empty
                ' via the null test in the getter.
                SetColumnNull("CapProvisaoLongo_Ven")
                ' The early return skips the typed assignment below, so clearing the column never
                ' passes through the typed CapProvisaoLongo_Ven setter.
                Return
            End If
            ' Non-empty text is converted by SetStringAsString and then assigned through the typed
            ' property rather than to the field directly, so any logic in that property's setter
            ' also runs on each write.
            CapProvisaoLongo_Ven = SetStringAsString(Value)
        End Set

    End Property

    '=================================================================================
    ' _Vendas.MyFields.CarenciaAtrasoCorrecao_ven
    '=================================================================================
    Public Overridable Property s_CarenciaAtrasoCorrecao_ven() As String

        Get
            ' Only a real null gives String.Empty here; a stored 0 is not null, so it passes this
            ' test and is formatted as a number by the converter below.
            If IsColumnNull("CarenciaAtrasoCorrecao_ven") Then Return String.Empty
            ' GetShortAsString turns the short value from GetField into text, so the exact text
            ' callers see is decided by that helper.
            Return GetShortAsString(GetField(fields.CarenciaAtrasoCorrecao_ven, "CarenciaAtrasoCorrecao_ven"))
        End Get

        Set(ByVal Value As String)
            ' Example: assigning "" or Nothing nulls CarenciaAtrasoCorrecao_ven; assigning "3"
            ' skips this branch and is parsed below.
            If String.Empty = Value Then
                SetColumnNull("CarenciaAtrasoCorrecao_ven")
                Return
            End If
            ' SetShortAsString parses the text into the short column, so whether text outside the
            ' short range or non-numeric text is accepted depends on that helper and not on this
            ' setter.
            CarenciaAtrasoCorrecao_ven = SetShortAsString(Value)
        End Set

    End Property

    '=================================================================================
    ' _Vendas.MyFields.AntecipaCorrecao_ven
    '=================================================================================
    Public Overridable Property s_AntecipaCorrecao_ven() As String

        Get
            ' A byte column that holds 0 is not null and is returned as formatted text; only a
            ' null column maps to String.Empty.
            If IsColumnNull("AntecipaCorrecao_ven") Then Return String.Empty
            ' GetByteAsString formats the byte value read by GetField, following the same read
            ' path as every other getter here.
            Return GetByteAsString(GetField(fields.AntecipaCorrecao_ven, "AntecipaCorrecao_ven"))
        End Get

        Set(ByVal Value As String)
            ' Clearing by empty text works the same as for the other columns, so callers have no
            ' way to store "no value" other than null.
            If String.Empty = Value Then
                SetColumnNull("AntecipaCorrecao_ven")
                Return
            End If
            ' The text is parsed by SetByteAsString, so the accepted range and format are set by
            ' that helper; this setter checks nothing but emptiness.
            AntecipaCorrecao_ven = SetByteAsString(Value)
        End Set

    End Property

    '=================================================================================
    ' _Vendas.MyFields.CobrarJurosRecPosChave_ven
    '=================================================================================
    Public Overridable Property s_CobrarJurosRecPosChave_ven() As String

        Get
            ' The null test comes first so that GetField is only reached for columns that hold a
            ' value.
            If IsColumnNull("CobrarJurosRecPosChave_ven") Then Return String.Empty
            ' The byte value is turned into text by GetByteAsString, the same converter used for
            ' the other byte columns in this block.
            Return GetByteAsString(GetField(fields.CobrarJurosRecPosChave_ven, "CobrarJurosRecPosChave_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty or Nothing input nulls CobrarJurosRecPosChave_ven and returns at once, without
            ' a conversion.
            If String.Empty = Value Then
                SetColumnNull("CobrarJurosRecPosChave_ven")
                Return
            End If
            ' Conversion and assignment happen only for non-empty text, passing through
            ' SetByteAsString and the typed property setter.
            CobrarJurosRecPosChave_ven = SetByteAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.DataIniContrato_Ven
    '=================================================================================
    Public Overridable Property s_DataIniContrato_Ven() As String

        Get
            ' A null contract start date reads back as String.Empty, which is also the value that
            ' clears it on write, so a read-then-write round trip keeps the column null.
            If IsColumnNull("DataIniContrato_Ven") Then Return String.Empty
            ' GetDateTimeAsString decides the date text format, so any caller that parses this
            ' string back must rely on that helper's format.
            Return GetDateTimeAsString(GetField(fields.DataIniContrato_Ven, "DataIniContrato_Ven"))
        End Get

        Set(ByVal Value As String)
            ' Assigning "" clears the start date; there is no separate sentinel date for "no
            ' date".
            If String.Empty = Value Then
                SetColumnNull("DataIniContrato_Ven")
                Return
            End If
            ' SetDateTimeAsString parses the text, so the date formats accepted here are exactly
            ' those that helper accepts.
            DataIniContrato_Ven = SetDateTimeAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.DataFimContrato_Ven
    '=================================================================================
    Public Overridable Property s_DataFimContrato_Ven() As String

        Get
            ' The end date uses the same null-to-empty rule as the start date and is read
            ' independently of it.
            If IsColumnNull("DataFimContrato_Ven") Then Return String.Empty
            ' The end date is formatted by the same GetDateTimeAsString helper as the start date,
            ' so both columns read back in one format.
            Return GetDateTimeAsString(GetField(fields.DataFimContrato_Ven, "DataFimContrato_Ven"))
        End Get

        Set(ByVal Value As String)
            ' The start and end date setters act independently; nothing in this property compares
            ' the end date with DataIniContrato_Ven.
            If String.Empty = Value Then
                SetColumnNull("DataFimContrato_Ven")
                Return
            End If
            ' Non-empty end date text is parsed by SetDateTimeAsString before being assigned
            ' through the typed property.
            DataFimContrato_Ven = SetDateTimeAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.TipoFianca_ven
    '=================================================================================
    Public Overridable Property s_TipoFianca_ven() As String

        Get
            ' A null guarantee type reads as String.Empty, while any stored byte, including 0, is
            ' formatted as text.
            If IsColumnNull("TipoFianca_ven") Then Return String.Empty
            ' The byte value from GetField is formatted by GetByteAsString.
            Return GetByteAsString(GetField(fields.TipoFianca_ven, "TipoFianca_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty input nulls TipoFianca_ven and skips conversion.
            If String.Empty = Value Then
                SetColumnNull("TipoFianca_ven")
                Return
            End If
            ' SetByteAsString parses the text; the set of valid codes is not checked here.
            TipoFianca_ven = SetByteAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.Txt1Fianca_ven
    '=================================================================================
    Public Overridable Property s_Txt1Fianca_ven() As String

        Get
            ' The three guarantee text columns each follow this null test on their own, so any of
            ' them can be null while the others hold text.
            If IsColumnNull("Txt1Fianca_ven") Then Return String.Empty
            ' String columns still pass through GetStringAsString, so even plain text follows the
            ' same helper path as the typed columns.
            Return GetStringAsString(GetField(fields.Txt1Fianca_ven, "Txt1Fianca_ven"))
        End Get

        Set(ByVal Value As String)
            ' Because empty text means null, Txt1Fianca_ven can be cleared but not set to an empty
            ' string.
            If String.Empty = Value Then
                SetColumnNull("Txt1Fianca_ven")
                Return
            End If
            ' The text is passed through SetStringAsString before assignment through the typed
            ' property.
            Txt1Fianca_ven = SetStringAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.Txt2Fianca_ven
    '=================================================================================
    Public Overridable Property s_Txt2Fianca_ven() As String

        Get
            ' Same null-to-empty read as Txt1Fianca_ven, checked by its own column name.
            If IsColumnNull("Txt2Fianca_ven") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Txt2Fianca_ven, "Txt2Fianca_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty or Nothing clears Txt2Fianca_ven to null.
            If String.Empty = Value Then
                SetColumnNull("Txt2Fianca_ven")
                Return
            End If
            Txt2Fianca_ven = SetStringAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.Txt3Fianca_ven
    '=================================================================================
    Public Overridable Property s_Txt3Fianca_ven() As String

        Get
            ' Null reads back as String.Empty, which matches what clears this column on write.
            If IsColumnNull("Txt3Fianca_ven") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Txt3Fianca_ven, "Txt3Fianca_ven"))
        End Get

        Set(ByVal Value As String)
            ' Clearing Txt3Fianca_ven has no effect on the other two guarantee text columns.
            If String.Empty = Value Then
                SetColumnNull("Txt3Fianca_ven")
                Return
            End If
            Txt3Fianca_ven = SetStringAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.DataFianca_ven
    '=================================================================================
    Public Overridable Property s_DataFianca_ven() As String

        Get
            ' A null guarantee date reads back as String.Empty rather than a default date.
            If IsColumnNull("DataFianca_ven") Then Return String.Empty
            ' The date text format is set by GetDateTimeAsString, the same as for the contract
            ' dates above.
            Return GetDateTimeAsString(GetField(fields.DataFianca_ven, "DataFianca_ven"))
        End Get

        Set(ByVal Value As String)
            ' Assigning "" is the only way this property clears the guarantee date.
            If String.Empty = Value Then
                SetColumnNull("DataFianca_ven")
                Return
            End If
            DataFianca_ven = SetDateTimeAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.ValFianca_ven
    '=================================================================================
    Public Overridable Property s_ValFianca_ven() As String

        Get
            ' A guarantee amount of 0 is stored as a value and formatted; only null gives
            ' String.Empty, so "zero" and "not set" stay distinct.
            If IsColumnNull("ValFianca_ven") Then Return String.Empty
            ' GetDoubleAsString decides decimal separators and precision in the returned text.
            Return GetDoubleAsString(GetField(fields.ValFianca_ven, "ValFianca_ven"))
        End Get

        Set(ByVal Value As String)
            ' Example: "" nulls ValFianca_ven, while "0" is parsed and stored as a zero amount.
            If String.Empty = Value Then
                SetColumnNull("ValFianca_ven")
                Return
            End If
            ' SetDoubleAsString parses the text, so the numeric format it accepts decides what
            ' text can be written.
            ValFianca_ven = SetDoubleAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.NomeSegIncendio_ven
    '=================================================================================
    Public Overridable Property s_NomeSegIncendio_ven() As String

        Get
            ' The insurer name column is cleared or read as empty under the same rule as the other
            ' text columns.
            If IsColumnNull("NomeSegIncendio_ven") Then Return String.Empty
            Return GetStringAsString(GetField(fields.NomeSegIncendio_ven, "NomeSegIncendio_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NomeSegIncendio_ven")
                Return
            End If
            NomeSegIncendio_ven = SetStringAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.ApoliceSegIncendio_ven
    '=================================================================================
    Public Overridable Property s_ApoliceSegIncendio_ven() As String

        Get
            ' A null policy text reads as String.Empty.
            If IsColumnNull("ApoliceSegIncendio_ven") Then Return String.Empty
            Return GetStringAsString(GetField(fields.ApoliceSegIncendio_ven, "ApoliceSegIncendio_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ApoliceSegIncendio_ven")
                Return
            End If
            ApoliceSegIncendio_ven = SetStringAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.ValSegIncendio_ven
    '=================================================================================
    Public Overridable Property s_ValSegIncendio_ven() As String

        Get
            ' As with ValFianca_ven, a stored 0 is formatted and not treated as missing.
            If IsColumnNull("ValSegIncendio_ven") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.ValSegIncendio_ven, "ValSegIncendio_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty input nulls ValSegIncendio_ven; any other text goes to SetDoubleAsString.
            If String.Empty = Value Then
                SetColumnNull("ValSegIncendio_ven")
                Return
            End If
            ValSegIncendio_ven = SetDoubleAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.DataVencSegIncendio_ven
    '=================================================================================
    Public Overridable Property s_DataVencSegIncendio_ven() As String

        Get
            ' A null insurance due date reads as String.Empty.
            If IsColumnNull("DataVencSegIncendio_ven") Then Return String.Empty
            Return GetDateTimeAsString(GetField(fields.DataVencSegIncendio_ven, "DataVencSegIncendio_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty input clears DataVencSegIncendio_ven; other text is parsed by
            ' SetDateTimeAsString.
            If String.Empty = Value Then
                SetColumnNull("DataVencSegIncendio_ven")
                Return
            End If
            DataVencSegIncendio_ven = SetDateTimeAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.MultaFracionada_ven
    '=================================================================================
    Public Overridable Property s_MultaFracionada_ven() As String

        Get
            ' For boolean columns this gives three readable states: String.Empty for null, or the
            ' true and false texts produced by GetBooleanAsString.
            If IsColumnNull("MultaFracionada_ven") Then Return String.Empty
            ' A stored false is not null, so it reaches GetBooleanAsString and is never reported
            ' as String.Empty.
            Return GetBooleanAsString(GetField(fields.MultaFracionada_ven, "MultaFracionada_ven"))
        End Get

        Set(ByVal Value As String)
            ' Assigning "" returns the flag to null rather than to false, so callers wanting false
            ' must pass text that SetBooleanAsString reads as false.
            If String.Empty = Value Then
                SetColumnNull("MultaFracionada_ven")
                Return
            End If
            ' SetBooleanAsString decides which texts count as true or false.
            MultaFracionada_ven = SetBooleanAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.AntecipaJurosLinear_ven
    '=================================================================================
    Public Overridable Property s_AntecipaJurosLinear_ven() As String

        Get
            ' Null reads as String.Empty; a stored false is still formatted by the boolean
            ' converter.
            If IsColumnNull("AntecipaJurosLinear_ven") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.AntecipaJurosLinear_ven, "AntecipaJurosLinear_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty text nulls AntecipaJurosLinear_ven instead of setting it to false.
            If String.Empty = Value Then
                SetColumnNull("AntecipaJurosLinear_ven")
                Return
            End If
            AntecipaJurosLinear_ven = SetBooleanAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.ValDescontoImposto_ven
    '=================================================================================
    Public Overridable Property s_ValDescontoImposto_ven() As String

        Get
            ' A discount of 0 is a stored value, formatted by GetDoubleAsString; only null gives
            ' String.Empty.
            If IsColumnNull("ValDescontoImposto_ven") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.ValDescontoImposto_ven, "ValDescontoImposto_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty text clears ValDescontoImposto_ven; numeric text is parsed by
            ' SetDoubleAsString.
            If String.Empty = Value Then
                SetColumnNull("ValDescontoImposto_ven")
                Return
            End If
            ValDescontoImposto_ven = SetDoubleAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.PeriodoMesReajuste_ven
    '=================================================================================
    Public Overridable Property s_PeriodoMesReajuste_ven() As String

        Get
            ' A period of 0 passes the null test and reads as formatted text.
            If IsColumnNull("PeriodoMesReajuste_ven") Then Return String.Empty
            Return GetShortAsString(GetField(fields.PeriodoMesReajuste_ven, "PeriodoMesReajuste_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty text nulls PeriodoMesReajuste_ven; other text must parse as a short through
            ' SetShortAsString.
            If String.Empty = Value Then
                SetColumnNull("PeriodoMesReajuste_ven")
                Return
            End If
            PeriodoMesReajuste_ven = SetShortAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.HistLanc_ven
    '=================================================================================
    Public Overridable Property s_HistLanc_ven() As String

        Get
            ' The history text reads as String.Empty when null.
            If IsColumnNull("HistLanc_ven") Then Return String.Empty
            Return GetStringAsString(GetField(fields.HistLanc_ven, "HistLanc_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("HistLanc_ven")
                Return
            End If
            HistLanc_ven = SetStringAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.HistLancRec_ven
    '=================================================================================
    Public Overridable Property s_HistLancRec_ven() As String

        Get
            ' Same null-to-empty read as HistLanc_ven, against its own column.
            If IsColumnNull("HistLancRec_ven") Then Return String.Empty
            Return GetStringAsString(GetField(fields.HistLancRec_ven, "HistLancRec_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("HistLancRec_ven")
                Return
            End If
            HistLancRec_ven = SetStringAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.HistLancJurosCorrecao_ven
    '=================================================================================
    Public Overridable Property s_HistLancJurosCorrecao_ven() As String

        Get
            ' The null test uses this column's own name, which must stay matched with GetField and
            ' SetColumnNull.
            If IsColumnNull("HistLancJurosCorrecao_ven") Then Return String.Empty
            Return GetStringAsString(GetField(fields.HistLancJurosCorrecao_ven, "HistLancJurosCorrecao_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("HistLancJurosCorrecao_ven")
                Return
            End If
            HistLancJurosCorrecao_ven = SetStringAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.ZerarCorrecaoNegativa_ven
    '=================================================================================
    Public Overridable Property s_ZerarCorrecaoNegativa_ven() As String

        Get
            ' Three-state flag: String.Empty for null, or the boolean text for a stored true or
            ' false.
            If IsColumnNull("ZerarCorrecaoNegativa_ven") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.ZerarCorrecaoNegativa_ven, "ZerarCorrecaoNegativa_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty text nulls ZerarCorrecaoNegativa_ven instead of storing false.
            If String.Empty = Value Then
                SetColumnNull("ZerarCorrecaoNegativa_ven")
                Return
            End If
            ZerarCorrecaoNegativa_ven = SetBooleanAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.JuroAtrasoMensal_ven
    '=================================================================================
    Public Overridable Property s_JuroAtrasoMensal_ven() As String

        Get
            ' Null reads as String.Empty; a stored false is formatted.
            If IsColumnNull("JuroAtrasoMensal_ven") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.JuroAtrasoMensal_ven, "JuroAtrasoMensal_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("JuroAtrasoMensal_ven")
                Return
            End If
            JuroAtrasoMensal_ven = SetBooleanAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.CorrecaoCrescente_ven
    '=================================================================================
    Public Overridable Property s_CorrecaoCrescente_ven() As String

        Get
            ' Same three-state boolean read as the other flags in this block.
            If IsColumnNull("CorrecaoCrescente_ven") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.CorrecaoCrescente_ven, "CorrecaoCrescente_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CorrecaoCrescente_ven")
                Return
            End If
            CorrecaoCrescente_ven = SetBooleanAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.SPEDPisCofins_ven
    '=================================================================================
    Public Overridable Property s_SPEDPisCofins_ven() As String

        Get
            ' A null SPEDPisCofins_ven reads as String.Empty, distinct from a stored false.
            If IsColumnNull("SPEDPisCofins_ven") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.SPEDPisCofins_ven, "SPEDPisCofins_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("SPEDPisCofins_ven")
                Return
            End If
            SPEDPisCofins_ven = SetBooleanAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.CorrecaoAtrasoPerson_ven
    '=================================================================================
    Public Overridable Property s_CorrecaoAtrasoPerson_ven() As String

        Get
            ' A null CorrecaoAtrasoPerson_ven reads as String.Empty.
            If IsColumnNull("CorrecaoAtrasoPerson_ven") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.CorrecaoAtrasoPerson_ven, "CorrecaoAtrasoPerson_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CorrecaoAtrasoPerson_ven")
                Return
            End If
            CorrecaoAtrasoPerson_ven = SetBooleanAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.ContratoCEF_ven
    '=================================================================================
    Public Overridable Property s_ContratoCEF_ven() As String

        Get
            ' Null contract text reads as String.Empty.
            If IsColumnNull("ContratoCEF_ven") Then Return String.Empty
            Return GetStringAsString(GetField(fields.ContratoCEF_ven, "ContratoCEF_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ContratoCEF_ven")
                Return
            End If
            ContratoCEF_ven = SetStringAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.Atividade_ven
    '=================================================================================
    Public Overridable Property s_Atividade_ven() As String

        Get
            ' A stored 0 is formatted; only null reads as String.Empty.
            If IsColumnNull("Atividade_ven") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Atividade_ven, "Atividade_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty text nulls Atividade_ven; any other text is parsed by SetByteAsString.
            If String.Empty = Value Then
                SetColumnNull("Atividade_ven")
                Return
            End If
            Atividade_ven = SetByteAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.ValProvisaoCurtoBaixa_ven
    '=================================================================================
    Public Overridable Property s_ValProvisaoCurtoBaixa_ven() As String

        Get
            ' The four provision amounts below each have their own null test, so any one can be
            ' null while the others hold values.
            If IsColumnNull("ValProvisaoCurtoBaixa_ven") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.ValProvisaoCurtoBaixa_ven, "ValProvisaoCurtoBaixa_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValProvisaoCurtoBaixa_ven")
                Return
            End If
            ValProvisaoCurtoBaixa_ven = SetDoubleAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.ValProvisaoLongoBaixa_ven
    '=================================================================================
    Public Overridable Property s_ValProvisaoLongoBaixa_ven() As String

        Get
            ' A zero amount is stored and formatted; null alone reads as String.Empty.
            If IsColumnNull("ValProvisaoLongoBaixa_ven") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.ValProvisaoLongoBaixa_ven, "ValProvisaoLongoBaixa_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValProvisaoLongoBaixa_ven")
                Return
            End If
            ValProvisaoLongoBaixa_ven = SetDoubleAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.ValProvisaoCurtoCessao_ven
    '=================================================================================
    Public Overridable Property s_ValProvisaoCurtoCessao_ven() As String

        Get
            ' Null reads as String.Empty; any stored amount, including 0, is formatted by
            ' GetDoubleAsString.
            If IsColumnNull("ValProvisaoCurtoCessao_ven") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.ValProvisaoCurtoCessao_ven, "ValProvisaoCurtoCessao_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValProvisaoCurtoCessao_ven")
                Return
            End If
            ValProvisaoCurtoCessao_ven = SetDoubleAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.ValProvisaoLongoCessao_ven
    '=================================================================================
    Public Overridable Property s_ValProvisaoLongoCessao_ven() As String

        Get
            ' Same null-to-empty rule as the other three provision amounts.
            If IsColumnNull("ValProvisaoLongoCessao_ven") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.ValProvisaoLongoCessao_ven, "ValProvisaoLongoCessao_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValProvisaoLongoCessao_ven")
                Return
            End If
            ValProvisaoLongoCessao_ven = SetDoubleAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.CapProvisaoCurtoBaixa_ven
    '=================================================================================
    Public Overridable Property s_CapProvisaoCurtoBaixa_ven() As String

        Get
            ' Null reads back as String.Empty.
            If IsColumnNull("CapProvisaoCurtoBaixa_ven") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CapProvisaoCurtoBaixa_ven, "CapProvisaoCurtoBaixa_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapProvisaoCurtoBaixa_ven")
                Return
            End If
            CapProvisaoCurtoBaixa_ven = SetStringAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.CapProvisaoLongoBaixa_ven
    '=================================================================================
    Public Overridable Property s_CapProvisaoLongoBaixa_ven() As String

        Get
            ' Null reads back as String.Empty; stored text passes through GetStringAsString.
            If IsColumnNull("CapProvisaoLongoBaixa_ven") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CapProvisaoLongoBaixa_ven, "CapProvisaoLongoBaixa_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapProvisaoLongoBaixa_ven")
                Return
            End If
            CapProvisaoLongoBaixa_ven = SetStringAsString(Value)
        End Set

    End Property
    '=================================================================================
    ' _Vendas.MyFields.HistLancBaixaProvisao_ven
    '=================================================================================
    Public Overridable Property s_HistLancBaixaProvisao_ven() As String

        Get
            ' The history text reads as String.Empty when null.
            If IsColumnNull("HistLancBaixaProvisao_ven") Then Return String.Empty
            Return GetStringAsString(GetField(fields.HistLancBaixaProvisao_ven, "HistLancBaixaProvisao_ven"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("HistLancBaixaProvisao_ven")
                Return
            End If
            HistLancBaixaProvisao_ven = SetStringAsString(Value)
        End Set

    End Property


    '=================================================================================
    ' _Vendas.MyFields.Validador_ven
    '=================================================================================
    Public Overridable Property s_Validador_ven() As String

        Get
            ' A stored 0 in Validador_ven is formatted as a number, not returned as String.Empty.
            If IsColumnNull("Validador_ven") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.Validador_ven, "Validador_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty text nulls Validador_ven; other text is parsed by SetDoubleAsString.
            If String.Empty = Value Then
                SetColumnNull("Validador_ven")
                Return
            End If
            Validador_ven = SetDoubleAsString(Value)
        End Set

    End Property

    '=================================================================================
    ' _Vendas.MyFields.JurosAnual_ven
    '=================================================================================
    Public Overridable Property s_JurosAnual_ven() As String

        Get
            ' A null JurosAnual_ven reads as String.Empty; a stored 0 is formatted by
            ' GetByteAsString.
            If IsColumnNull("JurosAnual_ven") Then Return String.Empty
            Return GetByteAsString(GetField(fields.JurosAnual_ven, "JurosAnual_ven"))
        End Get

        Set(ByVal Value As String)
            ' Empty or Nothing nulls JurosAnual_ven and skips conversion.
            If String.Empty = Value Then
                SetColumnNull("JurosAnual_ven")
                Return
            End If
            ' Non-empty text is parsed as a byte by SetByteAsString and assigned through the typed
            ' JurosAnual_ven property.
            JurosAnual_ven = SetByteAsString(Value)
        End Set

    End Property

#End Region


End Class
