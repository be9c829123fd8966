' Exposes each column of the row as text so callers can read and write values without handling
' typed conversions or database nulls. Each s_ property follows one shape. Its getter returns an
' empty string when IsColumnNull reports the column null; otherwise it reads the value with
' GetField and formats it with the Get...AsString helper for the column's type. Its setter turns
' an empty or Nothing string into SetColumnNull; otherwise it parses the text with the matching
' Set...AsString helper and assigns the result through the member of the same name without the s_
' prefix. The class is MustInherit and every property Overridable, so a concrete subclass is
' required and may replace any single column's conversion.
Partial Public MustInherit Class _PendenciaFinanceiraHCMRateio
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Public Properties"

    ''' <summary>
    ''' String view of NumPfh_pfhr; the getter and setter below are the template the region repeats,
    ''' changing only the column name, the fields member and the conversion helper.
    ''' </summary>
    Public Overridable Property s_NumPfh_pfhr As String
        Get
            ' The null test runs before GetField, so the integer formatter is never handed a
            ' database null and a null column reads as "" instead of as any number.
            If IsColumnNull("NumPfh_pfhr") Then
                Return String.Empty
            End If
            ' Both the fields enum member and the literal column name are passed; when copying
            ' this pattern they must name the same column as the IsColumnNull check above, or the
            ' null test and the read would look at different columns.
            Return GetIntegerAsString(GetField(fields.NumPfh_pfhr, "NumPfh_pfhr"))
        End Get
        Set(ByVal value As String)
            ' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing also
            ' nulls the column; whitespace such as " " is not empty and goes on to
            ' SetIntegerAsString.
            If String.Empty = value Then
                SetColumnNull("NumPfh_pfhr")
            Else
                ' Only non-empty text reaches SetIntegerAsString, so how unparsable text is
                ' handled is decided there; the result is stored through the NumPfh_pfhr member.
                Me.NumPfh_pfhr = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same shape for a Double column; any number formatting or decimal-separator handling comes
    ''' from GetDoubleAsString and SetDoubleAsString, not from this property.
    ''' </summary>
    Public Overridable Property s_DhiPen_pfhr As String
        Get
            If IsColumnNull("DhiPen_pfhr") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.DhiPen_pfhr, "DhiPen_pfhr"))
        End Get
        Set(ByVal value As String)
            ' Empty text nulls DhiPen_pfhr; a caller wanting an explicit zero must pass non-empty
            ' text such as "0".
            If String.Empty = value Then
                SetColumnNull("DhiPen_pfhr")
            Else
                Me.DhiPen_pfhr = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column: because the setter maps "" to SetColumnNull, a non-null empty string can never
    ''' be stored through this property, and a null column reads back as "".
    ''' </summary>
    Public Overridable Property s_TipTit_pfhr As String
        Get
            If IsColumnNull("TipTit_pfhr") Then
                Return String.Empty
            End If
            ' GetStringAsString is used even for a text column, keeping each getter in the same
            ' GetField-then-format form.
            Return GetStringAsString(GetField(fields.TipTit_pfhr, "TipTit_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("TipTit_pfhr")
            Else
                Me.TipTit_pfhr = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column read and written through the Integer helpers, like NumPfh_pfhr.
    ''' </summary>
    Public Overridable Property s_CodFor_pfhr As String
        Get
            If IsColumnNull("CodFor_pfhr") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.CodFor_pfhr, "CodFor_pfhr"))
        End Get
        Set(ByVal value As String)
            ' The empty check comes before conversion here as everywhere in the region, so the
            ' helper never sees a zero-length string.
            If String.Empty = value Then
                SetColumnNull("CodFor_pfhr")
            Else
                Me.CodFor_pfhr = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Worked round trip: setting s_CodRat_pfhr to "" calls SetColumnNull("CodRat_pfhr"); a later
    ''' get sees IsColumnNull true and returns "" without calling GetField.
    ''' </summary>
    Public Overridable Property s_CodRat_pfhr As String
        Get
            If IsColumnNull("CodRat_pfhr") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.CodRat_pfhr, "CodRat_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodRat_pfhr")
            Else
                Me.CodRat_pfhr = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CodCcu_pfhr goes through the String helpers rather than the Integer ones used by most
    ''' neighbouring Cod columns.
    ''' </summary>
    Public Overridable Property s_CodCcu_pfhr As String
        Get
            If IsColumnNull("CodCcu_pfhr") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.CodCcu_pfhr, "CodCcu_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodCcu_pfhr")
            Else
                Me.CodCcu_pfhr = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column; an empty value nulls it rather than passing "" to SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_CodPrj_pfhr As String
        Get
            If IsColumnNull("CodPrj_pfhr") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.CodPrj_pfhr, "CodPrj_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodPrj_pfhr")
            Else
                Me.CodPrj_pfhr = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column: the Short helpers limit values to the 16-bit range, -32768 to 32767, and text
    ''' outside it is left to SetShortAsString to handle.
    ''' </summary>
    Public Overridable Property s_CodFas_pfhr As String
        Get
            If IsColumnNull("CodFas_pfhr") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.CodFas_pfhr, "CodFas_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodFas_pfhr")
            Else
                Me.CodFas_pfhr = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column following the same null-to-empty and empty-to-null mapping.
    ''' </summary>
    Public Overridable Property s_CodRed_pfhr As String
        Get
            If IsColumnNull("CodRed_pfhr") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.CodRed_pfhr, "CodRed_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodRed_pfhr")
            Else
                Me.CodRed_pfhr = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column; a read of a null CtaFin_pfhr returns "" before any formatting takes place.
    ''' </summary>
    Public Overridable Property s_CtaFin_pfhr As String
        Get
            If IsColumnNull("CtaFin_pfhr") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.CtaFin_pfhr, "CtaFin_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CtaFin_pfhr")
            Else
                Me.CtaFin_pfhr = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column, so the same rule holds: "" written here becomes a database null, not an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_TipTis_pfhr As String
        Get
            If IsColumnNull("TipTis_pfhr") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.TipTis_pfhr, "TipTis_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("TipTis_pfhr")
            Else
                Me.TipTis_pfhr = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column converted through the 16-bit helpers, like CodFas_pfhr.
    ''' </summary>
    Public Overridable Property s_CodCif_pfhr As String
        Get
            If IsColumnNull("CodCif_pfhr") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.CodCif_pfhr, "CodCif_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodCif_pfhr")
            Else
                Me.CodCif_pfhr = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column using the String helpers.
    ''' </summary>
    Public Overridable Property s_CodTrs_pfhr As String
        Get
            If IsColumnNull("CodTrs_pfhr") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.CodTrs_pfhr, "CodTrs_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodTrs_pfhr")
            Else
                Me.CodTrs_pfhr = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; whitespace-only input is not treated as empty and is stored through
    ''' SetStringAsString.
    ''' </summary>
    Public Overridable Property s_SerNfi_pfhr As String
        Get
            If IsColumnNull("SerNfi_pfhr") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.SerNfi_pfhr, "SerNfi_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("SerNfi_pfhr")
            Else
                Me.SerNfi_pfhr = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column: the text format a caller must use when setting, and the format returned
    ''' when getting, are both fixed by GetDateTimeAsString and SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_VncTit_pfhr As String
        Get
            If IsColumnNull("VncTit_pfhr") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.VncTit_pfhr, "VncTit_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("VncTit_pfhr")
            Else
                Me.VncTit_pfhr = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column using the 16-bit helpers.
    ''' </summary>
    Public Overridable Property s_TipCol_pfhr As String
        Get
            If IsColumnNull("TipCol_pfhr") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.TipCol_pfhr, "TipCol_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("TipCol_pfhr")
            Else
                Me.TipCol_pfhr = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column using the Integer helpers.
    ''' </summary>
    Public Overridable Property s_NumCad_pfhr As String
        Get
            If IsColumnNull("NumCad_pfhr") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.NumCad_pfhr, "NumCad_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NumCad_pfhr")
            Else
                Me.NumCad_pfhr = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column; setting Nothing nulls it, as with the other properties.
    ''' </summary>
    Public Overridable Property s_CodCal_pfhr As String
        Get
            If IsColumnNull("CodCal_pfhr") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.CodCal_pfhr, "CodCal_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodCal_pfhr")
            Else
                Me.CodCal_pfhr = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column; a null IniPer_pfhr reads as "" rather than any default date, so callers can
    ''' test for an empty string to detect an unset date.
    ''' </summary>
    Public Overridable Property s_IniPer_pfhr As String
        Get
            If IsColumnNull("IniPer_pfhr") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.IniPer_pfhr, "IniPer_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IniPer_pfhr")
            Else
                Me.IniPer_pfhr = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column following the same empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_IniFer_pfhr As String
        Get
            If IsColumnNull("IniFer_pfhr") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.IniFer_pfhr, "IniFer_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IniFer_pfhr")
            Else
                Me.IniFer_pfhr = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column; clearing it takes "" or Nothing, which calls SetColumnNull instead of
    ''' parsing a date.
    ''' </summary>
    Public Overridable Property s_DatDem_pfhr As String
        Get
            If IsColumnNull("DatDem_pfhr") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DatDem_pfhr, "DatDem_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DatDem_pfhr")
            Else
                Me.DatDem_pfhr = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column using the 16-bit helpers.
    ''' </summary>
    Public Overridable Property s_CodDep_pfhr As String
        Get
            If IsColumnNull("CodDep_pfhr") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.CodDep_pfhr, "CodDep_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodDep_pfhr")
            Else
                Me.CodDep_pfhr = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column; empty text nulls it before SetShortAsString is reached.
    ''' </summary>
    Public Overridable Property s_CodSin_pfhr As String
        Get
            If IsColumnNull("CodSin_pfhr") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.CodSin_pfhr, "CodSin_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodSin_pfhr")
            Else
                Me.CodSin_pfhr = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column using the Integer helpers.
    ''' </summary>
    Public Overridable Property s_RatGps_pfhr As String
        Get
            If IsColumnNull("RatGps_pfhr") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.RatGps_pfhr, "RatGps_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("RatGps_pfhr")
            Else
                Me.RatGps_pfhr = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; "" written here is stored as a database null.
    ''' </summary>
    Public Overridable Property s_StsOpr_pfhr As String
        Get
            If IsColumnNull("StsOpr_pfhr") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.StsOpr_pfhr, "StsOpr_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("StsOpr_pfhr")
            Else
                Me.StsOpr_pfhr = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column using the String helpers.
    ''' </summary>
    Public Overridable Property s_TipAgr_pfhr As String
        Get
            If IsColumnNull("TipAgr_pfhr") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.TipAgr_pfhr, "TipAgr_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("TipAgr_pfhr")
            Else
                Me.TipAgr_pfhr = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column using the 16-bit helpers.
    ''' </summary>
    Public Overridable Property s_CodNtg_pfhr As String
        Get
            If IsColumnNull("CodNtg_pfhr") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.CodNtg_pfhr, "CodNtg_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodNtg_pfhr")
            Else
                Me.CodNtg_pfhr = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column like DhiPen_pfhr; number formatting comes from the Double helpers.
    ''' </summary>
    Public Overridable Property s_ValRat_pfhr As String
        Get
            If IsColumnNull("ValRat_pfhr") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.ValRat_pfhr, "ValRat_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValRat_pfhr")
            Else
                Me.ValRat_pfhr = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; a null and an empty NumTit_pfhr both read back as "" through this property.
    ''' </summary>
    Public Overridable Property s_NumTit_pfhr As String
        Get
            If IsColumnNull("NumTit_pfhr") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.NumTit_pfhr, "NumTit_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NumTit_pfhr")
            Else
                Me.NumTit_pfhr = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column using the 16-bit helpers.
    ''' </summary>
    Public Overridable Property s_OriGps_pfhr As String
        Get
            If IsColumnNull("OriGps_pfhr") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.OriGps_pfhr, "OriGps_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("OriGps_pfhr")
            Else
                Me.OriGps_pfhr = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column using the Integer helpers.
    ''' </summary>
    Public Overridable Property s_CodOem_pfhr As String
        Get
            If IsColumnNull("CodOem_pfhr") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.CodOem_pfhr, "CodOem_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodOem_pfhr")
            Else
                Me.CodOem_pfhr = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column; the date format is set by the DateTime helpers.
    ''' </summary>
    Public Overridable Property s_DatEnt_pfhr As String
        Get
            If IsColumnNull("DatEnt_pfhr") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DatEnt_pfhr, "DatEnt_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DatEnt_pfhr")
            Else
                Me.DatEnt_pfhr = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column following the same null-to-empty mapping on read.
    ''' </summary>
    Public Overridable Property s_DatEmi_pfhr As String
        Get
            If IsColumnNull("DatEmi_pfhr") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DatEmi_pfhr, "DatEmi_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DatEmi_pfhr")
            Else
                Me.DatEmi_pfhr = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column using the String helpers.
    ''' </summary>
    Public Overridable Property s_ModPag_pfhr As String
        Get
            If IsColumnNull("ModPag_pfhr") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.ModPag_pfhr, "ModPag_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ModPag_pfhr")
            Else
                Me.ModPag_pfhr = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column using the Integer helpers.
    ''' </summary>
    Public Overridable Property s_FilSap_pfhr As String
        Get
            If IsColumnNull("FilSap_pfhr") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.FilSap_pfhr, "FilSap_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("FilSap_pfhr")
            Else
                Me.FilSap_pfhr = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column using the 16-bit helpers.
    ''' </summary>
    Public Overridable Property s_TipCif_pfhr As String
        Get
            If IsColumnNull("TipCif_pfhr") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.TipCif_pfhr, "TipCif_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("TipCif_pfhr")
            Else
                Me.TipCif_pfhr = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CodUsu_pfhr is the only column here converted with the Long helpers, so it carries 64-bit
    ''' values where the other Cod columns use Integer or Short.
    ''' </summary>
    Public Overridable Property s_CodUsu_pfhr As String
        Get
            If IsColumnNull("CodUsu_pfhr") Then
                Return String.Empty
            End If
            Return GetLongAsString(GetField(fields.CodUsu_pfhr, "CodUsu_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CodUsu_pfhr")
            Else
                Me.CodUsu_pfhr = SetLongAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; writing "" nulls it instead of storing an empty string.
    ''' </summary>
    Public Overridable Property s_UsrCad_pfhr As String
        Get
            If IsColumnNull("UsrCad_pfhr") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.UsrCad_pfhr, "UsrCad_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("UsrCad_pfhr")
            Else
                Me.UsrCad_pfhr = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column using the DateTime helpers.
    ''' </summary>
    Public Overridable Property s_DtCad_pfhr As String
        Get
            If IsColumnNull("DtCad_pfhr") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DtCad_pfhr, "DtCad_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DtCad_pfhr")
            Else
                Me.DtCad_pfhr = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Status_pfhr is the only column here using the Byte helpers, whose type covers 0 to 255; text
    ''' outside that range is left to SetByteAsString to handle.
    ''' </summary>
    Public Overridable Property s_Status_pfhr As String
        Get
            If IsColumnNull("Status_pfhr") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.Status_pfhr, "Status_pfhr"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Status_pfhr")
            Else
                ' Non-empty text is parsed by SetByteAsString and stored through the Status_pfhr
                ' member.
                Me.Status_pfhr = SetByteAsString(value)
            End If
        End Set
    End Property

#End Region

End Class
