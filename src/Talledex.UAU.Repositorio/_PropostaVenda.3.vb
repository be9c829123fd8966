' Presents each listed column of _PropostaVenda as text, so a caller can read and write values
' without handling database nulls or typed conversions itself. Every property here follows one
' mapping: a null column reads as String.Empty, and assigning String.Empty or Nothing marks the
' column null. Reads pass through IsColumnNull, then GetField with the fields entry and the column
' name, then a GetXAsString formatter chosen by column type. Non-empty text goes through the
' matching SetXAsString converter and is stored through the typed property of the same name.
Imports System
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _PropostaVenda
    Inherits SqlClientEntity

#Region "Properties Mapping to Columns ((String))"

    Public Overridable Property s_CodPesVendedor_pven() As String
        Get
            ' The null check runs before GetField, so the typed formatter only ever sees a
            ' non-null value and the caller gets String.Empty instead.
            If IsColumnNull("CodPesVendedor_pven") Then
                Return String.Empty
            End If
            ' The literal here must name the same column as fields.CodPesVendedor_pven and as the
            ' IsColumnNull check above. If they differed, nullness would be tested on one column
            ' and the value read from another.
            Return GetIntegerAsString(GetField(fields.CodPesVendedor_pven, "CodPesVendedor_pven"))
        End Get
        Set(ByVal Value As String)
            ' Nothing also takes this branch, because the Visual Basic string = operator treats
            ' Nothing as equal to String.Empty. Either one clears the column.
            If String.Empty = Value Then
                SetColumnNull("CodPesVendedor_pven")
            Else
                ' Non-empty text is parsed by SetIntegerAsString and written through the typed
                ' property, not straight to the column, so both routes share one write path.
                Me.CodPesVendedor_pven = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed. Trace: assigning "" calls SetColumnNull("ValorTot_pven"), and a later read
    ''' returns "" from the early exit without calling GetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValorTot_pven() As String
        Get
            If IsColumnNull("ValorTot_pven") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.ValorTot_pven, "ValorTot_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValorTot_pven")
            Else
                Me.ValorTot_pven = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any non-empty text skips the null branch, including whitespace-only text such as " ", and is
    ''' handed to SetDoubleAsString. Only an exact empty string clears the column.
    ''' </summary>
    Public Overridable Property s_Juros_pven() As String
        Get
            If IsColumnNull("Juros_pven") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.Juros_pven, "Juros_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Juros_pven")
            Else
                Me.Juros_pven = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads use GetDoubleAsString and writes use SetDoubleAsString, so text read from this
    ''' property goes back through the same conversion family when it is written.
    ''' </summary>
    Public Overridable Property s_Multa_pven() As String
        Get
            If IsColumnNull("Multa_pven") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.Multa_pven, "Multa_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Multa_pven")
            Else
                Me.Multa_pven = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A stored zero is not null. It goes through GetDoubleAsString, while only a null column takes
    ''' the String.Empty exit, so an unset discount and a zero discount follow different paths.
    ''' </summary>
    Public Overridable Property s_Desconto_pven() As String
        Get
            If IsColumnNull("Desconto_pven") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.Desconto_pven, "Desconto_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Desconto_pven")
            Else
                Me.Desconto_pven = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The literal "Acrescimo_pven" appears three times and the fields entry twice more. All of
    ''' them must change together if the column is renamed.
    ''' </summary>
    Public Overridable Property s_Acrescimo_pven() As String
        Get
            If IsColumnNull("Acrescimo_pven") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.Acrescimo_pven, "Acrescimo_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Acrescimo_pven")
            Else
                Me.Acrescimo_pven = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed like s_CodPesVendedor_pven. The text is parsed by SetIntegerAsString before
    ''' it reaches the typed Periodo_pven property.
    ''' </summary>
    Public Overridable Property s_Periodo_pven() As String
        Get
            If IsColumnNull("Periodo_pven") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.Periodo_pven, "Periodo_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Periodo_pven")
            Else
                Me.Periodo_pven = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed. A stored value that is empty but not null is read through GetStringAsString,
    ''' yet writing "" back sets the column null. A read-then-write round trip can therefore turn an
    ''' empty value into null.
    ''' </summary>
    Public Overridable Property s_UsrCad_pven() As String
        Get
            If IsColumnNull("UsrCad_pven") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.UsrCad_pven, "UsrCad_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrCad_pven")
            Else
                Me.UsrCad_pven = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime-backed. GetDateTimeAsString produces the text and SetDateTimeAsString parses it
    ''' back, so text assigned here should be in a form that helper accepts.
    ''' </summary>
    Public Overridable Property s_DataCad_pven() As String
        Get
            If IsColumnNull("DataCad_pven") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataCad_pven, "DataCad_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCad_pven")
            Else
                Me.DataCad_pven = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Has the same round-trip behaviour as s_UsrCad_pven. Clearing it needs String.Empty or
    ''' Nothing; no other text is treated as null.
    ''' </summary>
    Public Overridable Property s_UsrAprov_pven() As String
        Get
            If IsColumnNull("UsrAprov_pven") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.UsrAprov_pven, "UsrAprov_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrAprov_pven")
            Else
                Me.UsrAprov_pven = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set independently of s_UsrAprov_pven. Nothing in these setters keeps the date null while the
    ''' user column is null, or the other way round.
    ''' </summary>
    Public Overridable Property s_DataAprov_pven() As String
        Get
            If IsColumnNull("DataAprov_pven") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataAprov_pven, "DataAprov_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataAprov_pven")
            Else
                Me.DataAprov_pven = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty assignment goes only to SetColumnNull and never reaches SetStringAsString. The
    ''' typed UsrCancel_pven setter is therefore skipped when the column is cleared.
    ''' </summary>
    Public Overridable Property s_UsrCancel_pven() As String
        Get
            If IsColumnNull("UsrCancel_pven") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.UsrCancel_pven, "UsrCancel_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrCancel_pven")
            Else
                Me.UsrCancel_pven = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does no validation of its own. Any rejection of badly formed text can come only
    ''' from SetDateTimeAsString or the typed DataCancel_pven property.
    ''' </summary>
    Public Overridable Property s_DataCancel_pven() As String
        Get
            If IsColumnNull("DataCancel_pven") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataCancel_pven, "DataCancel_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCancel_pven")
            Else
                Me.DataCancel_pven = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Get returns early on null, so GetField is never called for a null UsrConf_pven.
    ''' </summary>
    Public Overridable Property s_UsrConf_pven() As String
        Get
            If IsColumnNull("UsrConf_pven") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.UsrConf_pven, "UsrConf_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrConf_pven")
            Else
                Me.UsrConf_pven = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Paired by name with s_UsrConf_pven, but each of the two properties reads and writes only its
    ''' own column.
    ''' </summary>
    Public Overridable Property s_DataConf_pven() As String
        Get
            If IsColumnNull("DataConf_pven") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataConf_pven, "DataConf_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataConf_pven")
            Else
                Me.DataConf_pven = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed. Text is converted by SetByteAsString and formatted back by GetByteAsString, so
    ''' assigned text must be acceptable to that byte conversion.
    ''' </summary>
    Public Overridable Property s_StatusAprov_pven() As String
        Get
            If IsColumnNull("StatusAprov_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.StatusAprov_pven, "StatusAprov_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("StatusAprov_pven")
            Else
                Me.StatusAprov_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A separate Byte column from StatusAprov_pven. Neither property derives its value from the
    ''' other or updates it.
    ''' </summary>
    Public Overridable Property s_Status_pven() As String
        Get
            If IsColumnNull("Status_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.Status_pven, "Status_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Status_pven")
            Else
                Me.Status_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Get does two lookups: IsColumnNull by name, then GetField by fields entry plus name. Both
    ''' are keyed to PlanoIndexador_pven.
    ''' </summary>
    Public Overridable Property s_PlanoIndexador_pven() As String
        Get
            If IsColumnNull("PlanoIndexador_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.PlanoIndexador_pven, "PlanoIndexador_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PlanoIndexador_pven")
            Else
                Me.PlanoIndexador_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because "" clears the column, this property has no way to store an empty marker that differs
    ''' from null.
    ''' </summary>
    Public Overridable Property s_JurContrato_pven() As String
        Get
            If IsColumnNull("JurContrato_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.JurContrato_pven, "JurContrato_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("JurContrato_pven")
            Else
                Me.JurContrato_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the standard mapping. Null reads as "", while "" or Nothing writes null, and any other
    ''' text goes through SetByteAsString into Adiantamento_pven.
    ''' </summary>
    Public Overridable Property s_Adiantamento_pven() As String
        Get
            If IsColumnNull("Adiantamento_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.Adiantamento_pven, "Adiantamento_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Adiantamento_pven")
            Else
                Me.Adiantamento_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter writes Me.ReajusteAnual_pven, the typed property. Code that reads the typed
    ''' property sees the value parsed here, but only after a non-empty assignment.
    ''' </summary>
    Public Overridable Property s_ReajusteAnual_pven() As String
        Get
            If IsColumnNull("ReajusteAnual_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.ReajusteAnual_pven, "ReajusteAnual_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ReajusteAnual_pven")
            Else
                Me.ReajusteAnual_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A new column of this kind needs this same Get/Set shape, with the column name changed in
    ''' every literal, in the fields entry and in the Me. target.
    ''' </summary>
    Public Overridable Property s_GerarResiduo_pven() As String
        Get
            If IsColumnNull("GerarResiduo_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.GerarResiduo_pven, "GerarResiduo_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("GerarResiduo_pven")
            Else
                Me.GerarResiduo_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the Short helpers GetShortAsString and SetShortAsString rather than the Integer pair,
    ''' so the conversion matches this column's Short typed property.
    ''' </summary>
    Public Overridable Property s_CarenciaAtraso_pven() As String
        Get
            If IsColumnNull("CarenciaAtraso_pven") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.CarenciaAtraso_pven, "CarenciaAtraso_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CarenciaAtraso_pven")
            Else
                Me.CarenciaAtraso_pven = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null RetroagirIdx_pven never reaches GetShortAsString, because the null check returns
    ''' first.
    ''' </summary>
    Public Overridable Property s_RetroagirIdx_pven() As String
        Get
            If IsColumnNull("RetroagirIdx_pven") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.RetroagirIdx_pven, "RetroagirIdx_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("RetroagirIdx_pven")
            Else
                Me.RetroagirIdx_pven = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null DataBaseResiduo_pven is reported as "", never as a default or minimum date, since the
    ''' getter returns before any DateTime formatting.
    ''' </summary>
    Public Overridable Property s_DataBaseResiduo_pven() As String
        Get
            If IsColumnNull("DataBaseResiduo_pven") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataBaseResiduo_pven, "DataBaseResiduo_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataBaseResiduo_pven")
            Else
                Me.DataBaseResiduo_pven = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column handled by the Byte helper pair. Clearing it writes null, not zero.
    ''' </summary>
    Public Overridable Property s_CorrecaoAtr_pven() As String
        Get
            If IsColumnNull("CorrecaoAtr_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CorrecaoAtr_pven, "CorrecaoAtr_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CorrecaoAtr_pven")
            Else
                Me.CorrecaoAtr_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning this property changes only CorrecaoProRata_pven. It does not touch
    ''' s_CorrecaoAtr_pven or any other column.
    ''' </summary>
    Public Overridable Property s_CorrecaoProRata_pven() As String
        Get
            If IsColumnNull("CorrecaoProRata_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CorrecaoProRata_pven, "CorrecaoProRata_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CorrecaoProRata_pven")
            Else
                Me.CorrecaoProRata_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column. An empty read here means the column is null, not that some stored byte was
    ''' formatted as empty by this code.
    ''' </summary>
    Public Overridable Property s_CobrarTaxaBol_pven() As String
        Get
            If IsColumnNull("CobrarTaxaBol_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CobrarTaxaBol_pven, "CobrarTaxaBol_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarTaxaBol_pven")
            Else
                Me.CobrarTaxaBol_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed like s_ValorTot_pven, with the same null-to-empty mapping and the same Double
    ''' conversion helpers.
    ''' </summary>
    Public Overridable Property s_ValProvisaoCurto_pven() As String
        Get
            If IsColumnNull("ValProvisaoCurto_pven") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.ValProvisaoCurto_pven, "ValProvisaoCurto_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValProvisaoCurto_pven")
            Else
                Me.ValProvisaoCurto_pven = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column set independently of ValProvisaoCurto_pven. Nothing here totals, checks or
    ''' balances the two values.
    ''' </summary>
    Public Overridable Property s_ValProvisaoLongo_pven() As String
        Get
            If IsColumnNull("ValProvisaoLongo_pven") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.ValProvisaoLongo_pven, "ValProvisaoLongo_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValProvisaoLongo_pven")
            Else
                Me.ValProvisaoLongo_pven = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-backed, like s_CarenciaAtraso_pven, but stored in its own column through the typed
    ''' CarenciaAtrasoCorrecao_pven property.
    ''' </summary>
    Public Overridable Property s_CarenciaAtrasoCorrecao_pven() As String
        Get
            If IsColumnNull("CarenciaAtrasoCorrecao_pven") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.CarenciaAtrasoCorrecao_pven, "CarenciaAtrasoCorrecao_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CarenciaAtrasoCorrecao_pven")
            Else
                Me.CarenciaAtrasoCorrecao_pven = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column. Whitespace-only text is not treated as empty and is passed on to
    ''' SetByteAsString.
    ''' </summary>
    Public Overridable Property s_AntecipaCorrecao_pven() As String
        Get
            If IsColumnNull("AntecipaCorrecao_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.AntecipaCorrecao_pven, "AntecipaCorrecao_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AntecipaCorrecao_pven")
            Else
                Me.AntecipaCorrecao_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the usual mapping. The GetField call uses both
    ''' fields.CobrarJurosRecPosChave_pven and the matching name literal.
    ''' </summary>
    Public Overridable Property s_CobrarJurosRecPosChave_pven() As String
        Get
            If IsColumnNull("CobrarJurosRecPosChave_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CobrarJurosRecPosChave_pven, "CobrarJurosRecPosChave_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarJurosRecPosChave_pven")
            Else
                Me.CobrarJurosRecPosChave_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed. The stored byte is formatted by GetByteAsString on read, and "" marks the
    ''' column null on write.
    ''' </summary>
    Public Overridable Property s_TipoVenda_pven() As String
        Get
            If IsColumnNull("TipoVenda_pven") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.TipoVenda_pven, "TipoVenda_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoVenda_pven")
            Else
                Me.TipoVenda_pven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-backed. Clearing it with "" goes through SetColumnNull, not through the typed
    ''' CodDvg_pven property.
    ''' </summary>
    Public Overridable Property s_CodDvg_pven() As String
        Get
            If IsColumnNull("CodDvg_pven") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.CodDvg_pven, "CodDvg_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodDvg_pven")
            Else
                Me.CodDvg_pven = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column converted by SetShortAsString. A null value reads as "" rather than as a
    ''' formatted zero.
    ''' </summary>
    Public Overridable Property s_NumFin_pven() As String
        Get
            If IsColumnNull("NumFin_pven") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.NumFin_pven, "NumFin_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumFin_pven")
            Else
                Me.NumFin_pven = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed, like s_CodPesVendedor_pven and s_Periodo_pven, and uses GetIntegerAsString
    ''' and SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_CodHrq_pven() As String
        Get
            If IsColumnNull("CodHrq_pven") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.CodHrq_pven, "CodHrq_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodHrq_pven")
            Else
                Me.CodHrq_pven = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column. The literal "NumComissao_pven" passed to IsColumnNull, GetField and
    ''' SetColumnNull must match the fields entry.
    ''' </summary>
    Public Overridable Property s_NumComissao_pven() As String
        Get
            If IsColumnNull("NumComissao_pven") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.NumComissao_pven, "NumComissao_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumComissao_pven")
            Else
                Me.NumComissao_pven = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free text passes through SetStringAsString. Only an exact String.Empty counts as empty, so
    ''' whitespace-only notes are stored rather than set to null.
    ''' </summary>
    Public Overridable Property s_Obs_pven() As String
        Get
            If IsColumnNull("Obs_pven") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.Obs_pven, "Obs_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Obs_pven")
            Else
                Me.Obs_pven = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed. Null is reported as String.Empty before GetBooleanAsString is reached, so
    ''' the text view carries a null state alongside true and false.
    ''' </summary>
    Public Overridable Property s_MultaFracionada_pven() As String
        Get
            If IsColumnNull("MultaFracionada_pven") Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.MultaFracionada_pven, "MultaFracionada_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("MultaFracionada_pven")
            Else
                Me.MultaFracionada_pven = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Handled like s_MultaFracionada_pven. Assigning "" sets the column to null rather than to
    ''' False.
    ''' </summary>
    Public Overridable Property s_AntecipaJurosLinear_pven() As String
        Get
            If IsColumnNull("AntecipaJurosLinear_pven") Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.AntecipaJurosLinear_pven, "AntecipaJurosLinear_pven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AntecipaJurosLinear_pven")
            Else
                Me.AntecipaJurosLinear_pven = SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

End Class '_PropostaVenda
