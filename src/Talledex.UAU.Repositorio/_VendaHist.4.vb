' Turns the columns of a _VendaHist row into string properties, so callers never deal with
' database nulls or typed values directly. Each getter first asks IsColumnNull and returns
' String.Empty for a null column. Otherwise it reads the raw value with GetField and formats it
' with the helper for that column's type: double, string, date, byte or short. Each setter works
' the other way: an empty value clears the column with SetColumnNull, and other text is converted
' by the matching Set...AsString helper and assigned to the typed member of the same name without
' the s_ prefix.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _VendaHist
    Inherits SqlClientEntity

#Region " Class Member Declarations "

    ''' <summary>
    ''' Text view of the double column ValorTot_vhist. Reads and writes take different routes: the
    ''' getter calls GetField directly, while the setter assigns through the typed ValorTot_vhist
    ''' member. An override of that member can change what is stored but not what this getter
    ''' returns. Being Overridable, a derived class can also replace this text view itself.
    ''' </summary>
    Public Overridable Property s_ValorTot_vhist As String
        Get
            ' The null test comes before GetField, so a null never reaches GetDoubleAsString. It
            ' is reported as String.Empty rather than as any number.
            If IsColumnNull("ValorTot_vhist") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorTot_vhist, "ValorTot_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Visual Basic's = treats a Nothing string as equal to "", so both "" and Nothing
            ' clear the column. Whitespace such as " " does not match and goes on to
            ' SetDoubleAsString.
            If String.Empty = Value Then
                SetColumnNull("ValorTot_vhist")
            Else
                ' Non-empty text is converted by SetDoubleAsString before the assignment, so the
                ' typed member never receives the raw string. What happens to text that cannot be
                ' converted depends on that helper.
                ValorTot_vhist = SetDoubleAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Trace for the ValDesconto_vhist double column: setting "" calls SetColumnNull. A later read
    ''' then takes the IsColumnNull branch and returns "", so the round trip gives back exactly what
    ''' was written.
    ''' </summary>
    Public Overridable Property s_ValDesconto_vhist As String
        Get
            If IsColumnNull("ValDesconto_vhist") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValDesconto_vhist, "ValDesconto_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValDesconto_vhist")
            Else
                ValDesconto_vhist = SetDoubleAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' UsrCadVen_vhist already holds text, yet both directions still go through GetStringAsString
    ''' and SetStringAsString rather than using the value as is. Any shaping those helpers do
    ''' applies here too.
    ''' </summary>
    Public Overridable Property s_UsrCadVen_vhist As String
        Get
            If IsColumnNull("UsrCadVen_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrCadVen_vhist, "UsrCadVen_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Because empty means null, this property cannot store an empty string in
            ' UsrCadVen_vhist. Assigning "" leaves the column null, not blank.
            If String.Empty = Value Then
                SetColumnNull("UsrCadVen_vhist")
            Else
                UsrCadVen_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string pattern for UsrStatus_vhist: an empty or Nothing value nulls the column, and any
    ''' other text is stored via SetStringAsString.
    ''' </summary>
    Public Overridable Property s_UsrStatus_vhist As String
        Get
            If IsColumnNull("UsrStatus_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrStatus_vhist, "UsrStatus_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrStatus_vhist")
            Else
                UsrStatus_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' IntExt_vhist is read and written as text through the string helpers. As elsewhere, an empty
    ''' value cannot be told apart from a null column.
    ''' </summary>
    Public Overridable Property s_IntExt_vhist As String
        Get
            If IsColumnNull("IntExt_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.IntExt_vhist, "IntExt_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IntExt_vhist")
            Else
                IntExt_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the date column DataVen_vhist, GetDateTimeAsString formats the stored date and
    ''' SetDateTimeAsString parses incoming text. Writing back text that was read here only works if
    ''' those two helpers agree on a format.
    ''' </summary>
    Public Overridable Property s_DataVen_vhist As String
        Get
            If IsColumnNull("DataVen_vhist") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataVen_vhist, "DataVen_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            ' A date is cleared only by passing "" or Nothing. The code keeps no sentinel date for
            ' a missing value; it stores a database null.
            If String.Empty = Value Then
                SetColumnNull("DataVen_vhist")
            Else
                DataVen_vhist = SetDateTimeAsString(CStr(Value))
            End If
        End Set
    End Property


    ''' <summary>
    ''' StatusVen_vhist is a byte column shown as text. GetByteAsString formats it on read, and
    ''' SetByteAsString turns non-empty text into the byte that is stored.
    ''' </summary>
    Public Overridable Property s_StatusVen_vhist As String
        Get
            If IsColumnNull("StatusVen_vhist") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.StatusVen_vhist, "StatusVen_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("StatusVen_vhist")
            Else
                StatusVen_vhist = SetByteAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValAcrescimo_vhist is handled like s_ValorTot_vhist. Since the null check runs first, a null
    ''' column reads as "" and never as a formatted zero.
    ''' </summary>
    Public Overridable Property s_ValAcrescimo_vhist As String
        Get
            If IsColumnNull("ValAcrescimo_vhist") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValAcrescimo_vhist, "ValAcrescimo_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValAcrescimo_vhist")
            Else
                ValAcrescimo_vhist = SetDoubleAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column Adiantamento_vhist, converted with GetByteAsString and SetByteAsString. An empty
    ''' value nulls the column instead of storing a byte.
    ''' </summary>
    Public Overridable Property s_Adiantamento_vhist As String
        Get
            If IsColumnNull("Adiantamento_vhist") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Adiantamento_vhist, "Adiantamento_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Adiantamento_vhist")
            Else
                Adiantamento_vhist = SetByteAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' StatusEscritura_vhist is text in both directions through the string helpers. Writing ""
    ''' leaves it null.
    ''' </summary>
    Public Overridable Property s_StatusEscritura_vhist As String
        Get
            If IsColumnNull("StatusEscritura_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.StatusEscritura_vhist, "StatusEscritura_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("StatusEscritura_vhist")
            Else
                StatusEscritura_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' StatusCobranca_vhist follows the same string rule: empty or Nothing becomes a null column,
    ''' and other text goes through SetStringAsString.
    ''' </summary>
    Public Overridable Property s_StatusCobranca_vhist As String
        Get
            If IsColumnNull("StatusCobranca_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.StatusCobranca_vhist, "StatusCobranca_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("StatusCobranca_vhist")
            Else
                StatusCobranca_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column ValCorretagem_vhist. Reads format with GetDoubleAsString after the null check,
    ''' and writes parse with SetDoubleAsString unless the value is empty.
    ''' </summary>
    Public Overridable Property s_ValCorretagem_vhist As String
        Get
            If IsColumnNull("ValCorretagem_vhist") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValCorretagem_vhist, "ValCorretagem_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValCorretagem_vhist")
            Else
                ValCorretagem_vhist = SetDoubleAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValLiberarCorretor_vhist uses the same double conversions. Code that needs a number must
    ''' handle the "" returned for a null column itself, since nothing here substitutes a default.
    ''' </summary>
    Public Overridable Property s_ValLiberarCorretor_vhist As String
        Get
            If IsColumnNull("ValLiberarCorretor_vhist") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValLiberarCorretor_vhist, "ValLiberarCorretor_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValLiberarCorretor_vhist")
            Else
                ValLiberarCorretor_vhist = SetDoubleAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Anexos_vhist is stored as a byte and exposed as text through the byte helpers. An empty
    ''' value clears it.
    ''' </summary>
    Public Overridable Property s_Anexos_vhist As String
        Get
            If IsColumnNull("Anexos_vhist") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Anexos_vhist, "Anexos_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Anexos_vhist")
            Else
                Anexos_vhist = SetByteAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column DataCessao_vhist: a null reads as "", and a non-empty value is parsed by
    ''' SetDateTimeAsString before assignment.
    ''' </summary>
    Public Overridable Property s_DataCessao_vhist As String
        Get
            If IsColumnNull("DataCessao_vhist") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataCessao_vhist, "DataCessao_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCessao_vhist")
            Else
                DataCessao_vhist = SetDateTimeAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' For DataCancel_vhist, reading "" means the column is null, and setting "" makes it null
    ''' again. A caller testing this property for an empty string is therefore testing for a
    ''' database null.
    ''' </summary>
    Public Overridable Property s_DataCancel_vhist As String
        Get
            If IsColumnNull("DataCancel_vhist") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataCancel_vhist, "DataCancel_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCancel_vhist")
            Else
                DataCancel_vhist = SetDateTimeAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' CodDvg_vhist is a short column, converted with GetShortAsString and SetShortAsString. In
    ''' this file those two helpers are used only here and in s_NumFin_vhist.
    ''' </summary>
    Public Overridable Property s_CodDvg_vhist As String
        Get
            If IsColumnNull("CodDvg_vhist") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.CodDvg_vhist, "CodDvg_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodDvg_vhist")
            Else
                CodDvg_vhist = SetShortAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumFin_vhist is the other short column. It follows the same null-as-empty rule before any
    ''' short conversion takes place.
    ''' </summary>
    Public Overridable Property s_NumFin_vhist As String
        Get
            If IsColumnNull("NumFin_vhist") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.NumFin_vhist, "NumFin_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumFin_vhist")
            Else
                NumFin_vhist = SetShortAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' CobrarTaxaBol_vhist is held as a byte. Non-empty text is converted by SetByteAsString, and
    ''' "" or Nothing clears the column.
    ''' </summary>
    Public Overridable Property s_CobrarTaxaBol_vhist As String
        Get
            If IsColumnNull("CobrarTaxaBol_vhist") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CobrarTaxaBol_vhist, "CobrarTaxaBol_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarTaxaBol_vhist")
            Else
                CobrarTaxaBol_vhist = SetByteAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column DataCadVen_vhist, formatted by GetDateTimeAsString when present and read as ""
    ''' when null.
    ''' </summary>
    Public Overridable Property s_DataCadVen_vhist As String
        Get
            If IsColumnNull("DataCadVen_vhist") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataCadVen_vhist, "DataCadVen_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCadVen_vhist")
            Else
                DataCadVen_vhist = SetDateTimeAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' AlmoxCentral_vhist is another byte column behind a text property. It uses the same
    ''' conversions and null handling as s_Anexos_vhist.
    ''' </summary>
    Public Overridable Property s_AlmoxCentral_vhist As String
        Get
            If IsColumnNull("AlmoxCentral_vhist") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.AlmoxCentral_vhist, "AlmoxCentral_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AlmoxCentral_vhist")
            Else
                AlmoxCentral_vhist = SetByteAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' TipoVenda_vhist is stored as a byte. Whatever non-empty text is assigned reaches the column
    ''' only in the form SetByteAsString produces.
    ''' </summary>
    Public Overridable Property s_TipoVenda_vhist As String
        Get
            If IsColumnNull("TipoVenda_vhist") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoVenda_vhist, "TipoVenda_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoVenda_vhist")
            Else
                TipoVenda_vhist = SetByteAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' DiaRepasse_vhist is also a byte column. A null reads back as "" rather than as any byte
    ''' value.
    ''' </summary>
    Public Overridable Property s_DiaRepasse_vhist As String
        Get
            If IsColumnNull("DiaRepasse_vhist") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.DiaRepasse_vhist, "DiaRepasse_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DiaRepasse_vhist")
            Else
                DiaRepasse_vhist = SetByteAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValProvisaoCurto_vhist and the next property, ValProvisaoLongo_vhist, are separate double
    ''' columns. Each has its own null check, so one can be null while the other holds a value.
    ''' </summary>
    Public Overridable Property s_ValProvisaoCurto_vhist As String
        Get
            If IsColumnNull("ValProvisaoCurto_vhist") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValProvisaoCurto_vhist, "ValProvisaoCurto_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValProvisaoCurto_vhist")
            Else
                ValProvisaoCurto_vhist = SetDoubleAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same double pattern as s_ValProvisaoCurto_vhist, applied to the ValProvisaoLongo_vhist
    ''' column.
    ''' </summary>
    Public Overridable Property s_ValProvisaoLongo_vhist As String
        Get
            If IsColumnNull("ValProvisaoLongo_vhist") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValProvisaoLongo_vhist, "ValProvisaoLongo_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValProvisaoLongo_vhist")
            Else
                ValProvisaoLongo_vhist = SetDoubleAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' CapProvisaoCurto_vhist is a string column, unlike the double ValProvisaoCurto_vhist above.
    ''' It is converted with the string helpers, not the double ones.
    ''' </summary>
    Public Overridable Property s_CapProvisaoCurto_vhist As String
        Get
            If IsColumnNull("CapProvisaoCurto_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapProvisaoCurto_vhist, "CapProvisaoCurto_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapProvisaoCurto_vhist")
            Else
                CapProvisaoCurto_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column CapProvisaoLongo_vhist, following the same rule as s_CapProvisaoCurto_vhist:
    ''' empty text becomes null.
    ''' </summary>
    Public Overridable Property s_CapProvisaoLongo_vhist As String
        Get
            If IsColumnNull("CapProvisaoLongo_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapProvisaoLongo_vhist, "CapProvisaoLongo_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapProvisaoLongo_vhist")
            Else
                CapProvisaoLongo_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' DataIniContrato_vhist and the following DataFimContrato_vhist are independent date columns.
    ''' Nothing here checks their order, so each is set or cleared on its own.
    ''' </summary>
    Public Overridable Property s_DataIniContrato_vhist As String
        Get
            If IsColumnNull("DataIniContrato_vhist") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataIniContrato_vhist, "DataIniContrato_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataIniContrato_vhist")
            Else
                DataIniContrato_vhist = SetDateTimeAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column DataFimContrato_vhist, with the same null-as-empty handling as
    ''' s_DataIniContrato_vhist.
    ''' </summary>
    Public Overridable Property s_DataFimContrato_vhist As String
        Get
            If IsColumnNull("DataFimContrato_vhist") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataFimContrato_vhist, "DataFimContrato_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataFimContrato_vhist")
            Else
                DataFimContrato_vhist = SetDateTimeAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' TipoFianca_vhist is a byte column exposed as text through GetByteAsString and
    ''' SetByteAsString.
    ''' </summary>
    Public Overridable Property s_TipoFianca_vhist As String
        Get
            If IsColumnNull("TipoFianca_vhist") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoFianca_vhist, "TipoFianca_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoFianca_vhist")
            Else
                TipoFianca_vhist = SetByteAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Txt1Fianca_vhist, Txt2Fianca_vhist and Txt3Fianca_vhist are three separate string columns.
    ''' Each one is nulled or set independently of the others.
    ''' </summary>
    Public Overridable Property s_Txt1Fianca_vhist As String
        Get
            If IsColumnNull("Txt1Fianca_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Txt1Fianca_vhist, "Txt1Fianca_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Txt1Fianca_vhist")
            Else
                Txt1Fianca_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string handling as s_Txt1Fianca_vhist, applied to Txt2Fianca_vhist.
    ''' </summary>
    Public Overridable Property s_Txt2Fianca_vhist As String
        Get
            If IsColumnNull("Txt2Fianca_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Txt2Fianca_vhist, "Txt2Fianca_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Txt2Fianca_vhist")
            Else
                Txt2Fianca_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string handling again, applied to Txt3Fianca_vhist. Assigning "" here clears only this
    ''' column.
    ''' </summary>
    Public Overridable Property s_Txt3Fianca_vhist As String
        Get
            If IsColumnNull("Txt3Fianca_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Txt3Fianca_vhist, "Txt3Fianca_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Txt3Fianca_vhist")
            Else
                Txt3Fianca_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column DataFianca_vhist: read as "" when null, and otherwise parsed by
    ''' SetDateTimeAsString on write.
    ''' </summary>
    Public Overridable Property s_DataFianca_vhist As String
        Get
            If IsColumnNull("DataFianca_vhist") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataFianca_vhist, "DataFianca_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataFianca_vhist")
            Else
                DataFianca_vhist = SetDateTimeAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValFianca_vhist is a double column. It is converted like s_ValorTot_vhist, including the
    ''' asymmetry between reading through GetField and writing through the typed member.
    ''' </summary>
    Public Overridable Property s_ValFianca_vhist As String
        Get
            If IsColumnNull("ValFianca_vhist") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValFianca_vhist, "ValFianca_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValFianca_vhist")
            Else
                ValFianca_vhist = SetDoubleAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' NomeSegIncendio_vhist and ApoliceSegIncendio_vhist are string columns. Both use the string
    ''' helpers, and both treat "" as null.
    ''' </summary>
    Public Overridable Property s_NomeSegIncendio_vhist As String
        Get
            If IsColumnNull("NomeSegIncendio_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.NomeSegIncendio_vhist, "NomeSegIncendio_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NomeSegIncendio_vhist")
            Else
                NomeSegIncendio_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column ApoliceSegIncendio_vhist, with the same null rule as s_NomeSegIncendio_vhist.
    ''' </summary>
    Public Overridable Property s_ApoliceSegIncendio_vhist As String
        Get
            If IsColumnNull("ApoliceSegIncendio_vhist") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ApoliceSegIncendio_vhist, "ApoliceSegIncendio_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ApoliceSegIncendio_vhist")
            Else
                ApoliceSegIncendio_vhist = SetStringAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValSegIncendio_vhist holds a double. A null reads as "", and non-empty text is parsed by
    ''' SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValSegIncendio_vhist As String
        Get
            If IsColumnNull("ValSegIncendio_vhist") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValSegIncendio_vhist, "ValSegIncendio_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValSegIncendio_vhist")
            Else
                ValSegIncendio_vhist = SetDoubleAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column DataVencSegIncendio_vhist, formatted and parsed by the date helpers. Clearing it
    ''' takes "" or Nothing.
    ''' </summary>
    Public Overridable Property s_DataVencSegIncendio_vhist As String
        Get
            If IsColumnNull("DataVencSegIncendio_vhist") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataVencSegIncendio_vhist, "DataVencSegIncendio_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataVencSegIncendio_vhist")
            Else
                DataVencSegIncendio_vhist = SetDateTimeAsString(CStr(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValDescontoImposto_vhist is a double column that is distinct from ValDesconto_vhist. Each
    ''' column has its own null state and conversion path.
    ''' </summary>
    Public Overridable Property s_ValDescontoImposto_vhist As String
        Get
            If IsColumnNull("ValDescontoImposto_vhist") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValDescontoImposto_vhist, "ValDescontoImposto_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValDescontoImposto_vhist")
            Else
                ValDescontoImposto_vhist = SetDoubleAsString(CStr(Value))
            End If
        End Set
    End Property


#End Region

End Class
