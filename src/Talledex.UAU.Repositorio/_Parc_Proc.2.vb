' Partial abstract entity over one database record, giving properties that read and write its
' columns through the SqlClientEntity helpers. The typed properties pass straight to GetField plus
' a type-specific Get or Set helper, with no null handling of their own. Each s_ property gives a
' string view of one column: a null column reads as String.Empty, and assigning an empty string
' (or Nothing) stores a database null. Reads of an s_ property go directly to GetField and a
' Get*AsString helper. Writes convert the text with a Set*AsString helper and assign the result to
' the column's typed property.
Partial Public MustInherit Class _Parc_Proc
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Base Methods"

    ''' <summary>
    ''' Reads and writes go straight through GetDateTime and SetDateTime with no IsColumnNull check,
    ''' so what a null column yields here is left to those helpers. Both accessors pass the fields
    ''' entry together with the literal column name, and the two must name the same column.
    ''' </summary>
    Public Overridable Property DataAprovEmissao_proc As Date
        Get
            Return GetDateTime(GetField(fields.DataAprovEmissao_proc, "DataAprovEmissao_proc"))
        End Get
        Set(value As Date)
            ' The value is handed on as given; nothing here validates it or turns a default Date
            ' into a null column.
            SetDateTime(GetField(fields.DataAprovEmissao_proc, "DataAprovEmissao_proc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the s_ wrappers further down, an empty string assigned here is passed to SetString as
    ''' a value rather than being turned into a database null.
    ''' </summary>
    Public Overridable Property UsrAprovEmissao_proc As String
        Get
            Return GetString(GetField(fields.UsrAprovEmissao_proc, "UsrAprovEmissao_proc"))
        End Get
        Set(value As String)
            SetString(GetField(fields.UsrAprovEmissao_proc, "UsrAprovEmissao_proc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Same direct Date path as DataAprovEmissao_proc, with the fields entry and the literal
    ''' spelled "DataInicioCorrecao_Proc"; keep both in step if the column is renamed.
    ''' </summary>
    Public Overridable Property DataInicioCorrecao_Proc As Date
        Get
            Return GetDateTime(GetField(fields.DataInicioCorrecao_Proc, "DataInicioCorrecao_Proc"))
        End Get
        Set(value As Date)
            SetDateTime(GetField(fields.DataInicioCorrecao_Proc, "DataInicioCorrecao_Proc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Plain string pass-through: reads return whatever GetString produces for the column and
    ''' writes store the given text unchanged, including an empty string.
    ''' </summary>
    Public Overridable Property IndiceReajuste_proc As String
        Get
            Return GetString(GetField(fields.IndiceReajuste_proc, "IndiceReajuste_proc"))
        End Get
        Set(value As String)
            SetString(GetField(fields.IndiceReajuste_proc, "IndiceReajuste_proc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column handled directly by GetBoolean and SetBoolean; there is no empty or null
    ''' mapping here, so the helpers decide what an unset column reads as.
    ''' </summary>
    Public Overridable Property EnviadoComoRiscoSacado_proc As Boolean
        Get
            Return GetBoolean(GetField(fields.EnviadoComoRiscoSacado_proc, "EnviadoComoRiscoSacado_proc"))
        End Get
        Set(value As Boolean)
            SetBoolean(GetField(fields.EnviadoComoRiscoSacado_proc, "EnviadoComoRiscoSacado_proc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer pass-through: assigning 0 stores 0 through SetInteger and does not clear the column,
    ''' since only the s_ properties map empty input to null.
    ''' </summary>
    Public Overridable Property CodPesNovoBeneficiario_proc As Integer
        Get
            Return GetInteger(GetField(fields.CodPesNovoBeneficiario_proc, "CodPesNovoBeneficiario_proc"))
        End Get
        Set(value As Integer)
            SetInteger(GetField(fields.CodPesNovoBeneficiario_proc, "CodPesNovoBeneficiario_proc"), value)
        End Set
    End Property

    ''' <summary>
    ''' String pass-through with the same shape as IndiceReajuste_proc; an empty value is written as
    ''' text, not as a null column.
    ''' </summary>
    Public Overridable Property PixCopiaCola_Proc As String
        Get
            Return GetString(GetField(fields.PixCopiaCola_Proc, "PixCopiaCola_Proc"))
        End Get
        Set(value As String)
            SetString(GetField(fields.PixCopiaCola_Proc, "PixCopiaCola_Proc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Direct string accessor; reads and writes use the same fields entry and column name, so both
    ''' must change together.
    ''' </summary>
    Public Overridable Property PixTxid_Proc As String
        Get
            Return GetString(GetField(fields.PixTxid_Proc, "PixTxid_Proc"))
        End Get
        Set(value As String)
            SetString(GetField(fields.PixTxid_Proc, "PixTxid_Proc"), value)
        End Set
    End Property

    ''' <summary>
    ''' First of the string wrappers; every s_ property below follows this shape and differs only in
    ''' column name and conversion helper.
    ''' </summary>
    Public Overridable Property s_Empresa_proc() As String
        Get
            ' Checking by column name first means GetShortAsString is only reached when the column
            ' holds a value, so a null column reads as String.Empty here.
            If Me.IsColumnNull("Empresa_proc") Then
                Return String.Empty
            End If
            ' Reads bypass the typed Empresa_proc property and format the raw field with
            ' GetShortAsString, so any logic in that property affects writes but not reads.
            Return GetShortAsString(GetField(fields.Empresa_proc, "Empresa_proc"))
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to "", so both Nothing and "" take this
            ' branch; a single space is not empty and goes on to SetShortAsString unchanged.
            If String.Empty = value Then
                SetColumnNull("Empresa_proc")
            Else
                ' Example: assigning "7" passes "7" to SetShortAsString and assigns its result to
                ' Empresa_proc, so the write runs through that typed property rather than the
                ' field helpers used by the getter.
                Empresa_proc = SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_Proc() As String
        Get
            If Me.IsColumnNull("Obra_Proc") Then
                Return String.Empty
            End If
            ' Text column read through GetStringAsString; because the setter maps "" to null, a
            ' stored empty string cannot be told apart from a null one through this property.
            Return GetStringAsString(GetField(fields.Obra_Proc, "Obra_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Obra_Proc")
            Else
                ' Non-empty text is passed through SetStringAsString and its result assigned to
                ' Obra_Proc; no trimming happens first, so " A" and "A" are stored differently.
                Obra_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_Proc() As String
        Get
            If Me.IsColumnNull("Num_Proc") Then
                Return String.Empty
            End If
            ' Integer column formatted by GetIntegerAsString once the null check has passed.
            Return GetIntegerAsString(GetField(fields.Num_Proc, "Num_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Num_Proc")
            Else
                ' Example: "" clears Num_Proc to null, while "42" goes through SetIntegerAsString
                ' into Num_Proc; text that the helper cannot convert reaches that helper
                ' unfiltered.
                Num_Proc = SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParc_Proc() As String
        Get
            If Me.IsColumnNull("NumParc_Proc") Then
                Return String.Empty
            End If
            ' Short-valued column, formatted with the same helper as s_Empresa_proc.
            Return GetShortAsString(GetField(fields.NumParc_Proc, "NumParc_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NumParc_Proc")
            Else
                NumParc_Proc = SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtVencParc_Proc() As String
        Get
            If Me.IsColumnNull("DtVencParc_Proc") Then
                Return String.Empty
            End If
            ' Date column rendered by GetDateTimeAsString; the text format is whatever that helper
            ' produces, so callers parsing it back depend on the helper.
            Return GetDateTimeAsString(GetField(fields.DtVencParc_Proc, "DtVencParc_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DtVencParc_Proc")
            Else
                ' The string goes through SetDateTimeAsString before assignment, so its accepted
                ' date formats govern what may be written here.
                DtVencParc_Proc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtPagParc_Proc() As String
        Get
            If Me.IsColumnNull("DtPagParc_Proc") Then
                Return String.Empty
            End If
            ' Same date read path as s_DtVencParc_Proc, applied to the DtPagParc_Proc column.
            Return GetDateTimeAsString(GetField(fields.DtPagParc_Proc, "DtPagParc_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DtPagParc_Proc")
            Else
                ' Clearing with "" writes a database null rather than a default date; any other
                ' text is converted by SetDateTimeAsString.
                DtPagParc_Proc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorParc_Proc() As String
        Get
            If Me.IsColumnNull("ValorParc_Proc") Then
                Return String.Empty
            End If
            ' Floating-point column formatted by GetDoubleAsString; the null check above keeps an
            ' absent value from being formatted.
            Return GetDoubleAsString(GetField(fields.ValorParc_Proc, "ValorParc_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValorParc_Proc")
            Else
                ' Non-empty text goes through SetDoubleAsString; "0" stores a value, whereas ""
                ' stores null, so the two are distinct states.
                ValorParc_Proc = SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ProvParc_Proc() As String
        Get
            If Me.IsColumnNull("ProvParc_Proc") Then
                Return String.Empty
            End If
            ' Byte-valued column, formatted by GetByteAsString after the null check.
            Return GetByteAsString(GetField(fields.ProvParc_Proc, "ProvParc_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ProvParc_Proc")
            Else
                ' Text is converted by SetByteAsString before it reaches ProvParc_Proc; values
                ' beyond that helper's range are not checked here.
                ProvParc_Proc = SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_VlDocFisc_Proc() As String
        Get
            If Me.IsColumnNull("VlDocFisc_Proc") Then
                Return String.Empty
            End If
            ' Double column handled like s_ValorParc_Proc, with GetDoubleAsString on read.
            Return GetDoubleAsString(GetField(fields.VlDocFisc_Proc, "VlDocFisc_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("VlDocFisc_Proc")
            Else
                ' Same empty-to-null rule as the other s_ setters, then SetDoubleAsString into
                ' VlDocFisc_Proc.
                VlDocFisc_Proc = SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_StatusParc_proc() As String
        Get
            If Me.IsColumnNull("StatusParc_proc") Then
                Return String.Empty
            End If
            ' Byte column formatted with GetByteAsString; a null column yields String.Empty rather
            ' than a number.
            Return GetByteAsString(GetField(fields.StatusParc_proc, "StatusParc_proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("StatusParc_proc")
            Else
                ' Writes go through the typed StatusParc_proc property after SetByteAsString
                ' converts the text.
                StatusParc_proc = SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_BanContParc_proc() As String
        Get
            If Me.IsColumnNull("BanContParc_proc") Then
                Return String.Empty
            End If
            ' Short column, read through GetShortAsString.
            Return GetShortAsString(GetField(fields.BanContParc_proc, "BanContParc_proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("BanContParc_proc")
            Else
                ' Example: "" nulls BanContParc_proc, while "12" is converted by SetShortAsString
                ' and assigned to the typed property.
                BanContParc_proc = SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Conta_Proc() As String
        Get
            If Me.IsColumnNull("Conta_Proc") Then
                Return String.Empty
            End If
            ' Text column; the getter formats the raw field and does not consult the typed
            ' Conta_Proc property.
            Return GetStringAsString(GetField(fields.Conta_Proc, "Conta_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Conta_Proc")
            Else
                Conta_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipopagParc_proc() As String
        Get
            If Me.IsColumnNull("TipopagParc_proc") Then
                Return String.Empty
            End If
            ' String column using the shared text pattern; null reads as String.Empty.
            Return GetStringAsString(GetField(fields.TipopagParc_proc, "TipopagParc_proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("TipopagParc_proc")
            Else
                TipopagParc_proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PrioParc_Proc() As String
        Get
            If Me.IsColumnNull("PrioParc_Proc") Then
                Return String.Empty
            End If
            ' Byte column, same path as s_ProvParc_Proc.
            Return GetByteAsString(GetField(fields.PrioParc_Proc, "PrioParc_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("PrioParc_Proc")
            Else
                ' Conversion by SetByteAsString and assignment through PrioParc_Proc; an empty
                ' string clears the column instead.
                PrioParc_Proc = SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrConfDt_Proc() As String
        Get
            If Me.IsColumnNull("UsrConfDt_Proc") Then
                Return String.Empty
            End If
            ' Text column read through GetStringAsString only when the column is not null.
            Return GetStringAsString(GetField(fields.UsrConfDt_Proc, "UsrConfDt_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("UsrConfDt_Proc")
            Else
                UsrConfDt_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrConfVl_Proc() As String
        Get
            If Me.IsColumnNull("UsrConfVl_Proc") Then
                Return String.Empty
            End If
            ' Same text wrapper shape, bound to the UsrConfVl_Proc column name in both the null
            ' check and the field lookup.
            Return GetStringAsString(GetField(fields.UsrConfVl_Proc, "UsrConfVl_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("UsrConfVl_Proc")
            Else
                UsrConfVl_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrConfQdade_Proc() As String
        Get
            If Me.IsColumnNull("UsrConfQdade_Proc") Then
                Return String.Empty
            End If
            ' Column name literals appear three times in each s_ property (null check, field
            ' lookup, clearing), and all three must match.
            Return GetStringAsString(GetField(fields.UsrConfQdade_Proc, "UsrConfQdade_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("UsrConfQdade_Proc")
            Else
                UsrConfQdade_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrConfEmiss_Proc() As String
        Get
            If Me.IsColumnNull("UsrConfEmiss_Proc") Then
                Return String.Empty
            End If
            ' Text read path identical to the other string columns.
            Return GetStringAsString(GetField(fields.UsrConfEmiss_Proc, "UsrConfEmiss_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("UsrConfEmiss_Proc")
            Else
                UsrConfEmiss_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Conf_Proc() As String
        Get
            If Me.IsColumnNull("Conf_Proc") Then
                Return String.Empty
            End If
            ' GetStringAsString formats the raw field for display once the null check passes.
            Return GetStringAsString(GetField(fields.Conf_Proc, "Conf_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Conf_Proc")
            Else
                ' An empty input never reaches SetStringAsString, so that helper only ever sees
                ' non-empty text.
                Conf_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ConfEmissao_Proc() As String
        Get
            If Me.IsColumnNull("ConfEmissao_Proc") Then
                Return String.Empty
            End If
            ' Byte column, formatted with GetByteAsString.
            Return GetByteAsString(GetField(fields.ConfEmissao_Proc, "ConfEmissao_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ConfEmissao_Proc")
            Else
                ' Non-empty text is converted by SetByteAsString and stored through
                ' ConfEmissao_Proc.
                ConfEmissao_Proc = SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoChq_Proc() As String
        Get
            If Me.IsColumnNull("TipoChq_Proc") Then
                Return String.Empty
            End If
            ' Text column following the shared read path.
            Return GetStringAsString(GetField(fields.TipoChq_Proc, "TipoChq_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("TipoChq_Proc")
            Else
                TipoChq_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ChqNome_Proc() As String
        Get
            If Me.IsColumnNull("ChqNome_Proc") Then
                Return String.Empty
            End If
            ' Null reads as String.Empty; stored text comes back through GetStringAsString.
            Return GetStringAsString(GetField(fields.ChqNome_Proc, "ChqNome_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ChqNome_Proc")
            Else
                ChqNome_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_AcrescParc_Proc() As String
        Get
            If Me.IsColumnNull("AcrescParc_Proc") Then
                Return String.Empty
            End If
            ' Double column, formatted with GetDoubleAsString.
            Return GetDoubleAsString(GetField(fields.AcrescParc_Proc, "AcrescParc_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("AcrescParc_Proc")
            Else
                ' "" clears AcrescParc_Proc to null; other text goes through SetDoubleAsString, so
                ' a caller wanting zero must pass "0".
                AcrescParc_Proc = SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescParc_Proc() As String
        Get
            If Me.IsColumnNull("DescParc_Proc") Then
                Return String.Empty
            End If
            ' Same double read path as s_AcrescParc_Proc.
            Return GetDoubleAsString(GetField(fields.DescParc_Proc, "DescParc_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DescParc_Proc")
            Else
                ' Empty input clears DescParc_Proc; anything else is converted by
                ' SetDoubleAsString and assigned.
                DescParc_Proc = SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DocEntreg_Proc() As String
        Get
            If Me.IsColumnNull("DocEntreg_Proc") Then
                Return String.Empty
            End If
            ' Byte column read through GetByteAsString after the null check.
            Return GetByteAsString(GetField(fields.DocEntreg_Proc, "DocEntreg_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DocEntreg_Proc")
            Else
                DocEntreg_Proc = SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataConfDt_Proc() As String
        Get
            If Me.IsColumnNull("DataConfDt_Proc") Then
                Return String.Empty
            End If
            ' Date column, formatted by GetDateTimeAsString.
            Return GetDateTimeAsString(GetField(fields.DataConfDt_Proc, "DataConfDt_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DataConfDt_Proc")
            Else
                ' Example: "" writes null to DataConfDt_Proc, while a date string is converted by
                ' SetDateTimeAsString and stored through the typed property.
                DataConfDt_Proc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataConfVl_Proc() As String
        Get
            If Me.IsColumnNull("DataConfVl_Proc") Then
                Return String.Empty
            End If
            ' Same date read path, bound to DataConfVl_Proc.
            Return GetDateTimeAsString(GetField(fields.DataConfVl_Proc, "DataConfVl_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DataConfVl_Proc")
            Else
                DataConfVl_Proc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataConfQdade_Proc() As String
        Get
            If Me.IsColumnNull("DataConfQdade_Proc") Then
                Return String.Empty
            End If
            ' Same date read path, bound to DataConfQdade_Proc.
            Return GetDateTimeAsString(GetField(fields.DataConfQdade_Proc, "DataConfQdade_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DataConfQdade_Proc")
            Else
                DataConfQdade_Proc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodigoBarra_Proc() As String
        Get
            If Me.IsColumnNull("CodigoBarra_Proc") Then
                Return String.Empty
            End If
            ' Text column; because empty input maps to null, this property cannot store an empty
            ' string.
            Return GetStringAsString(GetField(fields.CodigoBarra_Proc, "CodigoBarra_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodigoBarra_Proc")
            Else
                CodigoBarra_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_StatusBoleto_Proc() As String
        Get
            If Me.IsColumnNull("StatusBoleto_Proc") Then
                Return String.Empty
            End If
            ' Byte column formatted by GetByteAsString.
            Return GetByteAsString(GetField(fields.StatusBoleto_Proc, "StatusBoleto_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("StatusBoleto_Proc")
            Else
                ' Conversion by SetByteAsString, then assignment to StatusBoleto_Proc.
                StatusBoleto_Proc = SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Grupo_Proc() As String
        Get
            If Me.IsColumnNull("Grupo_Proc") Then
                Return String.Empty
            End If
            ' Text read path shared with the other string columns.
            Return GetStringAsString(GetField(fields.Grupo_Proc, "Grupo_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Grupo_Proc")
            Else
                Grupo_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DocFiscal_Proc() As String
        Get
            If Me.IsColumnNull("DocFiscal_Proc") Then
                Return String.Empty
            End If
            ' GetStringAsString is reached only for a non-null column.
            Return GetStringAsString(GetField(fields.DocFiscal_Proc, "DocFiscal_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DocFiscal_Proc")
            Else
                DocFiscal_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObsPag_Proc() As String
        Get
            If Me.IsColumnNull("ObsPag_Proc") Then
                Return String.Empty
            End If
            ' Text column; null reads as String.Empty.
            Return GetStringAsString(GetField(fields.ObsPag_Proc, "ObsPag_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ObsPag_Proc")
            Else
                ObsPag_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObsEntreg_Proc() As String
        Get
            If Me.IsColumnNull("ObsEntreg_Proc") Then
                Return String.Empty
            End If
            ' Last string wrapper; its read path matches s_ObsPag_Proc.
            Return GetStringAsString(GetField(fields.ObsEntreg_Proc, "ObsEntreg_Proc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ObsEntreg_Proc")
            Else
                ' Like every s_ setter, the write goes through the typed ObsEntreg_Proc property,
                ' while the getter reads the field directly.
                ObsEntreg_Proc = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region
End Class
