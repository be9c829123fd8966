' Exposes database columns as properties of a SqlClientEntity subclass, in two layers. The first
' region reads and writes columns directly as DateTime, Byte, Short, Integer or String. Each of
' those accessors finds its column through GetField, passing both a fields entry and the literal
' column name, and then calls the matching typed Get or Set helper of the base. The second region
' gives string views of other columns: a null column reads as an empty string, and writing an
' empty string clears the column to null. Any other text is converted by the matching AsString
' helper and assigned through the column's typed property. Every member is Overridable, so a
' derived class can change how one column is handled without touching the rest.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _PendenciaFinanceiraHCM
    Inherits SqlClientEntity

#Region " Campos do Banco de Dados "

    ''' <summary>
    ''' Reads and writes the column directly through the base helpers with no null test, so there is
    ''' none of the empty-string mapping the s_ properties below use. The fields entry and the
    ''' literal "DtCad_pfh" passed to GetField must refer to the same column.
    ''' </summary>
    Public Overridable Property DtCad_pfh() As DateTime
        Get
            Return GetDateTime(GetField(fields.DtCad_pfh, "DtCad_pfh"))
        End Get
        Set(ByVal Value As DateTime)
            SetDateTime(GetField(fields.DtCad_pfh, "DtCad_pfh"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Typed as Byte, so only values 0 through 255 can be assigned. A wider number has to be
    ''' narrowed by the caller before it reaches SetByte.
    ''' </summary>
    Public Overridable Property Status_pfh() As Byte
        Get
            Return GetByte(GetField(fields.Status_pfh, "Status_pfh"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.Status_pfh, "Status_pfh"), Value)
        End Set
    End Property
    ''' <summary>
    ''' A string column written exactly as given. An empty string goes to SetString rather than
    ''' becoming a null, which is not how the s_ string views treat empty input.
    ''' </summary>
    Public Overridable Property LogErros_pfh() As String
        Get
            Return GetString(GetField(fields.LogErros_pfh, "LogErros_pfh"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.LogErros_pfh, "LogErros_pfh"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Another Byte column, with the same 0 to 255 range and the same direct GetField route as
    ''' Status_pfh.
    ''' </summary>
    Public Overridable Property Anexos_pfh() As Byte
        Get
            Return GetByte(GetField(fields.Anexos_pfh, "Anexos_pfh"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.Anexos_pfh, "Anexos_pfh"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Short column, so assigned values must lie between -32768 and 32767.
    ''' </summary>
    Public Overridable Property Empresa_pfh() As Short
        Get
            Return GetShort(GetField(fields.Empresa_pfh, "Empresa_pfh"))
        End Get
        Set(ByVal Value As Short)
            SetShort(GetField(fields.Empresa_pfh, "Empresa_pfh"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte status column, read and written without any null check in this accessor.
    ''' </summary>
    Public Overridable Property StatusTituloHCM_pfh() As Byte
        Get
            Return GetByte(GetField(fields.StatusTituloHCM_pfh, "StatusTituloHCM_pfh"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.StatusTituloHCM_pfh, "StatusTituloHCM_pfh"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Integer column; the value goes to SetInteger unchanged, and this accessor makes no range
    ''' test.
    ''' </summary>
    Public Overridable Property FilialHCM_pfh() As Integer
        Get
            Return GetInteger(GetField(fields.FilialHCM_pfh, "FilialHCM_pfh"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(fields.FilialHCM_pfh, "FilialHCM_pfh"), Value)
        End Set
    End Property
#End Region

#Region " Campos como String "
    ''' <summary>
    ''' String view of the integer column Num_pfh. Reading tests IsColumnNull first, so a null
    ''' column yields an empty string instead of reaching GetIntegerAsString. Writing does the
    ''' reverse: empty input clears the column, and any other text is parsed by SetIntegerAsString
    ''' and stored through Num_pfh. Example: setting "" makes the column null, and a later read
    ''' returns "". Setting "42" stores the integer via Num_pfh, and a read returns the text
    ''' GetIntegerAsString produces.
    ''' </summary>
    Public Overridable Property s_Num_pfh() As String
        Get
            ' The literal name given to IsColumnNull must match the one given to GetField below,
            ' or the null test and the read would look at different columns.
            If IsColumnNull("Num_pfh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Num_pfh, "Num_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic the = operator on strings treats Nothing as equal to an empty
            ' string, so assigning Nothing also comes here and nulls the column.
            If String.Empty = Value Then
                SetColumnNull("Num_pfh")
            Else
                ' Assigning through the Overridable Num_pfh property, rather than calling
                ' SetInteger directly, means any override of that property also runs for string
                ' input.
                Num_pfh = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty and empty-to-null pattern as s_Num_pfh, applied to the integer column
    ''' NumIefh_pfh.
    ''' </summary>
    Public Overridable Property s_NumIefh_pfh() As String
        Get
            If IsColumnNull("NumIefh_pfh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumIefh_pfh, "NumIefh_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumIefh_pfh")
            Else
                NumIefh_pfh = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of a Short column. Non-empty text is converted by SetShortAsString before being
    ''' stored through EmpresaHCM_pfh, so the number it yields has to fit the Short range.
    ''' </summary>
    Public Overridable Property s_EmpresaHCM_pfh() As String
        Get
            If IsColumnNull("EmpresaHCM_pfh") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.EmpresaHCM_pfh, "EmpresaHCM_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("EmpresaHCM_pfh")
            Else
                EmpresaHCM_pfh = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of a Double column. Reading formats with GetDoubleAsString and writing parses
    ''' with SetDoubleAsString, so the decimal format of the text is whatever those two helpers use.
    ''' </summary>
    Public Overridable Property s_DhiPen_pfh() As String
        Get
            If IsColumnNull("DhiPen_pfh") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.DhiPen_pfh, "DhiPen_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DhiPen_pfh")
            Else
                DhiPen_pfh = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of a string column. Only an exactly empty value clears the column, so text made
    ''' of spaces is not treated as empty and goes to SetStringAsString like any other value.
    ''' </summary>
    Public Overridable Property s_TipTit_pfh() As String
        Get
            If IsColumnNull("TipTit_pfh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.TipTit_pfh, "TipTit_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipTit_pfh")
            Else
                TipTit_pfh = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column CodFor_pfh behind the usual empty-means-null string mapping. Non-empty text
    ''' is parsed by SetIntegerAsString and stored through CodFor_pfh.
    ''' </summary>
    Public Overridable Property s_CodFor_pfh() As String
        Get
            If IsColumnNull("CodFor_pfh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CodFor_pfh, "CodFor_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodFor_pfh")
            Else
                CodFor_pfh = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column whose empty input becomes a database null. A null column reads back as an
    ''' empty string, so this property cannot tell null from empty.
    ''' </summary>
    Public Overridable Property s_TipTis_pfh() As String
        Get
            If IsColumnNull("TipTis_pfh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.TipTis_pfh, "TipTis_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipTis_pfh")
            Else
                TipTis_pfh = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column exposed as text, with the same null handling as s_EmpresaHCM_pfh.
    ''' </summary>
    Public Overridable Property s_CodCif_pfh() As String
        Get
            If IsColumnNull("CodCif_pfh") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.CodCif_pfh, "CodCif_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodCif_pfh")
            Else
                CodCif_pfh = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column; see s_TipTit_pfh for the rule that only an exactly empty value is stored as
    ''' null.
    ''' </summary>
    Public Overridable Property s_CodTrs_pfh() As String
        Get
            If IsColumnNull("CodTrs_pfh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodTrs_pfh, "CodTrs_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodTrs_pfh")
            Else
                CodTrs_pfh = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column with the same mapping. Its name appears three times as a literal and once
    ''' through fields, and all four must agree if the column is renamed.
    ''' </summary>
    Public Overridable Property s_SerNfi_pfh() As String
        Get
            If IsColumnNull("SerNfi_pfh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.SerNfi_pfh, "SerNfi_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("SerNfi_pfh")
            Else
                SerNfi_pfh = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of a DateTime column. Reading formats through GetDateTimeAsString, and writing
    ''' parses through SetDateTimeAsString before assigning VncTit_pfh. A read after a write
    ''' therefore returns text in the form GetDateTimeAsString produces, which can differ from the
    ''' text that was set.
    ''' </summary>
    Public Overridable Property s_VncTit_pfh() As String
        Get
            If IsColumnNull("VncTit_pfh") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.VncTit_pfh, "VncTit_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VncTit_pfh")
            Else
                VncTit_pfh = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column behind the string mapping, handled like s_DhiPen_pfh. The text round-trips
    ''' through SetDoubleAsString and GetDoubleAsString rather than being kept as typed.
    ''' </summary>
    Public Overridable Property s_ValTit_pfh() As String
        Get
            If IsColumnNull("ValTit_pfh") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValTit_pfh, "ValTit_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTit_pfh")
            Else
                ValTit_pfh = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column behind the string mapping. A null column reads as an empty string, and
    ''' non-empty text is parsed by SetShortAsString.
    ''' </summary>
    Public Overridable Property s_TipCol_pfh() As String
        Get
            If IsColumnNull("TipCol_pfh") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.TipCol_pfh, "TipCol_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipCol_pfh")
            Else
                TipCol_pfh = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column NumCad_pfh. Empty input stores null, and other text is parsed by
    ''' SetIntegerAsString and assigned through NumCad_pfh.
    ''' </summary>
    Public Overridable Property s_NumCad_pfh() As String
        Get
            If IsColumnNull("NumCad_pfh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumCad_pfh, "NumCad_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumCad_pfh")
            Else
                NumCad_pfh = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column CodCal_pfh behind the same mapping as s_Num_pfh.
    ''' </summary>
    Public Overridable Property s_CodCal_pfh() As String
        Get
            If IsColumnNull("CodCal_pfh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CodCal_pfh, "CodCal_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodCal_pfh")
            Else
                CodCal_pfh = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column TipCal_pfh; the converted value must fit the Short range before it reaches the
    ''' typed property.
    ''' </summary>
    Public Overridable Property s_TipCal_pfh() As String
        Get
            If IsColumnNull("TipCal_pfh") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.TipCal_pfh, "TipCal_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipCal_pfh")
            Else
                TipCal_pfh = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column shown as text. Through this property, writing an empty value is the only way
    ''' to clear it to null.
    ''' </summary>
    Public Overridable Property s_IniPer_pfh() As String
        Get
            If IsColumnNull("IniPer_pfh") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.IniPer_pfh, "IniPer_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IniPer_pfh")
            Else
                IniPer_pfh = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column with the same format round trip as s_VncTit_pfh.
    ''' </summary>
    Public Overridable Property s_IniFer_pfh() As String
        Get
            If IsColumnNull("IniFer_pfh") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.IniFer_pfh, "IniFer_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IniFer_pfh")
            Else
                IniFer_pfh = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column; assigning Nothing or an empty string nulls it, and other text is parsed by
    ''' SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DatDem_pfh() As String
        Get
            If IsColumnNull("DatDem_pfh") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DatDem_pfh, "DatDem_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DatDem_pfh")
            Else
                DatDem_pfh = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column CodDep_pfh behind the string mapping.
    ''' </summary>
    Public Overridable Property s_CodDep_pfh() As String
        Get
            If IsColumnNull("CodDep_pfh") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.CodDep_pfh, "CodDep_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodDep_pfh")
            Else
                CodDep_pfh = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column CodSin_pfh; a null column reads back as an empty string rather than a number.
    ''' </summary>
    Public Overridable Property s_CodSin_pfh() As String
        Get
            If IsColumnNull("CodSin_pfh") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.CodSin_pfh, "CodSin_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodSin_pfh")
            Else
                CodSin_pfh = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column RatGps_pfh behind the string mapping.
    ''' </summary>
    Public Overridable Property s_RatGps_pfh() As String
        Get
            If IsColumnNull("RatGps_pfh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.RatGps_pfh, "RatGps_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("RatGps_pfh")
            Else
                RatGps_pfh = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column ObsTit_pfh. Writes go through the Overridable ObsTit_pfh property, so any
    ''' override there also applies to text set here.
    ''' </summary>
    Public Overridable Property s_ObsTit_pfh() As String
        Get
            If IsColumnNull("ObsTit_pfh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ObsTit_pfh, "ObsTit_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ObsTit_pfh")
            Else
                ObsTit_pfh = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column StsOpr_pfh; only an exactly empty value becomes null.
    ''' </summary>
    Public Overridable Property s_StsOpr_pfh() As String
        Get
            If IsColumnNull("StsOpr_pfh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.StsOpr_pfh, "StsOpr_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("StsOpr_pfh")
            Else
                StsOpr_pfh = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column TipAgr_pfh with the same empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_TipAgr_pfh() As String
        Get
            If IsColumnNull("TipAgr_pfh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.TipAgr_pfh, "TipAgr_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipAgr_pfh")
            Else
                TipAgr_pfh = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column CodRed_pfh; non-empty text is parsed by SetIntegerAsString before being
    ''' stored.
    ''' </summary>
    Public Overridable Property s_CodRed_pfh() As String
        Get
            If IsColumnNull("CodRed_pfh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CodRed_pfh, "CodRed_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodRed_pfh")
            Else
                CodRed_pfh = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column CtaFin_pfh behind the string mapping.
    ''' </summary>
    Public Overridable Property s_CtaFin_pfh() As String
        Get
            If IsColumnNull("CtaFin_pfh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CtaFin_pfh, "CtaFin_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CtaFin_pfh")
            Else
                CtaFin_pfh = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column CodNtg_pfh behind the string mapping.
    ''' </summary>
    Public Overridable Property s_CodNtg_pfh() As String
        Get
            If IsColumnNull("CodNtg_pfh") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.CodNtg_pfh, "CodNtg_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodNtg_pfh")
            Else
                CodNtg_pfh = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column CodCcu_pfh; a null column and an empty value are indistinguishable when read
    ''' through this property.
    ''' </summary>
    Public Overridable Property s_CodCcu_pfh() As String
        Get
            If IsColumnNull("CodCcu_pfh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodCcu_pfh, "CodCcu_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodCcu_pfh")
            Else
                CodCcu_pfh = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column CodRat_pfh behind the string mapping.
    ''' </summary>
    Public Overridable Property s_CodRat_pfh() As String
        Get
            If IsColumnNull("CodRat_pfh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CodRat_pfh, "CodRat_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodRat_pfh")
            Else
                CodRat_pfh = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column OriGps_pfh; the converted value must fit the Short range.
    ''' </summary>
    Public Overridable Property s_OriGps_pfh() As String
        Get
            If IsColumnNull("OriGps_pfh") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.OriGps_pfh, "OriGps_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("OriGps_pfh")
            Else
                OriGps_pfh = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column CodOem_pfh behind the string mapping.
    ''' </summary>
    Public Overridable Property s_CodOem_pfh() As String
        Get
            If IsColumnNull("CodOem_pfh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CodOem_pfh, "CodOem_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodOem_pfh")
            Else
                CodOem_pfh = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column DatEnt_pfh, formatted and parsed by the DateTime AsString helpers.
    ''' </summary>
    Public Overridable Property s_DatEnt_pfh() As String
        Get
            If IsColumnNull("DatEnt_pfh") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DatEnt_pfh, "DatEnt_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DatEnt_pfh")
            Else
                DatEnt_pfh = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column DatEmi_pfh with the same format round trip as the other date views.
    ''' </summary>
    Public Overridable Property s_DatEmi_pfh() As String
        Get
            If IsColumnNull("DatEmi_pfh") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DatEmi_pfh, "DatEmi_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DatEmi_pfh")
            Else
                DatEmi_pfh = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column ModPag_pfh. An empty value clears it to null, and other text is stored through
    ''' ModPag_pfh.
    ''' </summary>
    Public Overridable Property s_ModPag_pfh() As String
        Get
            If IsColumnNull("ModPag_pfh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ModPag_pfh, "ModPag_pfh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ModPag_pfh")
            Else
                ModPag_pfh = SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

End Class
