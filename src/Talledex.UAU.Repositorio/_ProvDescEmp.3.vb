' Gives each listed column of the ProvDescEmp table a string companion property, so the row can be
' read and written as plain text without handling database nulls. Each getter first asks
' IsColumnNull by column name and returns String.Empty for a null column. Otherwise it fetches the
' value with GetField and passes it to a Get...AsString converter picked by the column's type:
' byte, double, string, date-time, integer or boolean. Each setter runs the reverse path. An empty
' string marks the column null through SetColumnNull and stops there, and any other text goes
' through the matching Set...AsString converter into the typed property of the same name without
' the s_ prefix. Because null and "" map to each other, a value that is read and written back
' unchanged keeps a null column null.
Partial Public MustInherit Class _ProvDescEmp
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " String Properties for nullable columns in table 'ProvDescEmp' "

    ''' <summary>
    ''' Backed by a byte-typed value. This property does no range or format check of its own, so
    ''' whatever SetByteAsString does with text such as "300" or "abc" decides the outcome.
    ''' </summary>
    Public Overridable Property s_VerbaDec_PDEmp() As String
        Get
            ' The null test uses the literal column name, and the same literal is passed to
            ' GetField and SetColumnNull below. All three must agree, or the null check, the read
            ' and the clear would address different columns.
            If IsColumnNull("VerbaDec_PDEmp") Then
                ' "" is the only null signal a caller gets here. Code that needs the null state
                ' itself must call IsColumnNull directly.
                Return String.Empty
            Else
                ' GetField is reached only after the null check, so the converter never receives a
                ' null column value.
                Return GetByteAsString(GetField(fields.VerbaDec_PDEmp, "VerbaDec_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's string = treats Nothing as equal to "", so assigning Nothing clears the column
            ' just as "" does. A single space is not empty and goes on to the converter.
            If String.Empty = value Then
                SetColumnNull("VerbaDec_PDEmp")
                ' The early Return skips the typed assignment below, so clearing never also writes
                ' a converted default into VerbaDec_PDEmp.
                Return
            End If

            ' Converted text is stored through the typed property rather than directly, so
            ' anything that property's setter does also applies to string assignments.
            Me.VerbaDec_PDEmp = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Same byte-backed contract as s_VerbaDec_PDEmp. Reading a null VerbaInss_PDEmp gives "", and
    ''' writing that "" back sends it straight to SetColumnNull, so the column stays null.
    ''' </summary>
    Public Overridable Property s_VerbaInss_PDEmp() As String
        Get
            If IsColumnNull("VerbaInss_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.VerbaInss_PDEmp, "VerbaInss_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("VerbaInss_PDEmp")
                Return
            End If

            Me.VerbaInss_PDEmp = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' The setter compares against "" before any conversion. "0" is therefore stored as a value and
    ''' is not treated as null.
    ''' </summary>
    Public Overridable Property s_Fixo_PDEmp() As String
        Get
            If IsColumnNull("Fixo_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Fixo_PDEmp, "Fixo_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Fixo_PDEmp")
                Return
            End If

            Me.Fixo_PDEmp = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Double-backed. GetDoubleAsString renders the stored number and SetDoubleAsString turns text
    ''' back into one, so text round-trips only as far as those two converters agree on format.
    ''' </summary>
    Public Overridable Property s_ValorLimite_PDEmp() As String
        Get
            If IsColumnNull("ValorLimite_PDEmp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorLimite_PDEmp, "ValorLimite_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Here "" means null, not zero. To store a zero limit, a caller must pass text such as
            ' "0", which skips this branch and reaches SetDoubleAsString.
            If String.Empty = value Then
                SetColumnNull("ValorLimite_PDEmp")
                Return
            End If

            Me.ValorLimite_PDEmp = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Same double handling as s_ValorLimite_PDEmp. The typed ValorExterno_PDEmp receives a
    ''' converted value only for non-empty text.
    ''' </summary>
    Public Overridable Property s_ValorExterno_PDEmp() As String
        Get
            If IsColumnNull("ValorExterno_PDEmp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorExterno_PDEmp, "ValorExterno_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("ValorExterno_PDEmp")
                Return
            End If

            Me.ValorExterno_PDEmp = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed. As in every property here, the literal "Instituto_PDEmp" appears in
    ''' IsColumnNull, GetField and SetColumnNull and must match in all three.
    ''' </summary>
    Public Overridable Property s_Instituto_PDEmp() As String
        Get
            If IsColumnNull("Instituto_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Instituto_PDEmp, "Instituto_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Instituto_PDEmp")
                Return
            End If

            Me.Instituto_PDEmp = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' First string-typed column. Since "" is always turned into null before SetStringAsString
    ''' runs, this property can never store an empty string in the column.
    ''' </summary>
    Public Overridable Property s_UsrCad_PDEmp() As String
        Get
            If IsColumnNull("UsrCad_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrCad_PDEmp, "UsrCad_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("UsrCad_PDEmp")
                Return
            End If

            Me.UsrCad_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Date-time column. Both the text the getter returns and the text the setter accepts are
    ''' decided by GetDateTimeAsString and SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCad_PDEmp() As String
        Get
            If IsColumnNull("DataCad_PDEmp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataCad_PDEmp, "DataCad_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Clearing goes through SetColumnNull, so an empty string yields a null date rather
            ' than any default date value.
            If String.Empty = value Then
                SetColumnNull("DataCad_PDEmp")
                Return
            End If

            Me.DataCad_PDEmp = SetDateTimeAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed. An empty string yields null rather than 0, so a caller that wants 0 for a
    ''' missing code must do that mapping itself.
    ''' </summary>
    Public Overridable Property s_CodEntidade_PDEmp() As String
        Get
            If IsColumnNull("CodEntidade_PDEmp") Then
                Return String.Empty
            Else
                ' Only a non-null column reaches GetIntegerAsString, so "" from this getter always
                ' means null, never a converted value.
                Return GetIntegerAsString(GetField(fields.CodEntidade_PDEmp, "CodEntidade_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CodEntidade_PDEmp")
                Return
            End If

            Me.CodEntidade_PDEmp = SetIntegerAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column on the same path as s_UsrCad_PDEmp: null reads as "" and "" writes null.
    ''' </summary>
    Public Overridable Property s_Cap_PDEmp() As String
        Get
            If IsColumnNull("Cap_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Cap_PDEmp, "Cap_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Cap_PDEmp")
                Return
            End If

            Me.Cap_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Same text path as s_UsrCad_PDEmp, with its own column name in all three literals.
    ''' </summary>
    Public Overridable Property s_UsrAlt_PDEmp() As String
        Get
            If IsColumnNull("UsrAlt_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrAlt_PDEmp, "UsrAlt_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("UsrAlt_PDEmp")
                Return
            End If

            Me.UsrAlt_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Date-time like s_DataCad_PDEmp. Setting it to "" writes null, and a non-empty string reaches
    ''' SetDateTimeAsString unchanged.
    ''' </summary>
    Public Overridable Property s_DataAlt_PDEmp() As String
        Get
            If IsColumnNull("DataAlt_PDEmp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataAlt_PDEmp, "DataAlt_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("DataAlt_PDEmp")
                Return
            End If

            Me.DataAlt_PDEmp = SetDateTimeAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed. "" never reaches SetBooleanAsString, so an empty string clears the column
    ''' instead of being taken as false.
    ''' </summary>
    Public Overridable Property s_Retencao_PDEmp() As String
        Get
            If IsColumnNull("Retencao_PDEmp") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.Retencao_PDEmp, "Retencao_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Retencao_PDEmp")
                Return
            End If

            ' Only non-empty text such as "True" gets here; what SetBooleanAsString accepts beyond
            ' that is up to the converter.
            Me.Retencao_PDEmp = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column. Whitespace is not trimmed before the empty check, so "  " is stored rather than
    ''' clearing it.
    ''' </summary>
    Public Overridable Property s_CodTv_PDEmp() As String
        Get
            If IsColumnNull("CodTv_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodTv_PDEmp, "CodTv_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CodTv_PDEmp")
                Return
            End If

            Me.CodTv_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed like s_CodEntidade_PDEmp: "" means null, and other text goes through
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_CodPesFav_PDEmp() As String
        Get
            If IsColumnNull("CodPesFav_PDEmp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CodPesFav_PDEmp, "CodPesFav_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CodPesFav_PDEmp")
                Return
            End If

            Me.CodPesFav_PDEmp = SetIntegerAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text path. The getter returns "" for null and passes any stored text through
    ''' GetStringAsString unchanged by this property.
    ''' </summary>
    Public Overridable Property s_ChequeNominal_PDEmp() As String
        Get
            If IsColumnNull("ChequeNominal_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ChequeNominal_PDEmp, "ChequeNominal_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("ChequeNominal_PDEmp")
                Return
            End If

            Me.ChequeNominal_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed like s_Retencao_PDEmp, with the same rule that "" clears the column rather
    ''' than meaning false.
    ''' </summary>
    Public Overridable Property s_DiasTrab_PDEmp() As String
        Get
            If IsColumnNull("DiasTrab_PDEmp") Then
                Return String.Empty
            Else
                ' The boolean is converted only when the column holds a value; a null column never
                ' produces a true or false string.
                Return GetBooleanAsString(GetField(fields.DiasTrab_PDEmp, "DiasTrab_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("DiasTrab_PDEmp")
                Return
            End If

            Me.DiasTrab_PDEmp = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column on the shared null/empty mapping.
    ''' </summary>
    Public Overridable Property s_CodEventoRes_PDEmp() As String
        Get
            If IsColumnNull("CodEventoRes_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodEventoRes_PDEmp, "CodEventoRes_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CodEventoRes_PDEmp")
                Return
            End If

            Me.CodEventoRes_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column. Setting "" and setting Nothing have the same effect here, both ending in
    ''' SetColumnNull.
    ''' </summary>
    Public Overridable Property s_CodEventoPonto_PDEmp() As String
        Get
            If IsColumnNull("CodEventoPonto_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodEventoPonto_PDEmp, "CodEventoPonto_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CodEventoPonto_PDEmp")
                Return
            End If

            Me.CodEventoPonto_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed. Reading and writing back an unchanged value keeps null as null, because the
    ''' getter's "" feeds the setter's clear branch.
    ''' </summary>
    Public Overridable Property s_Salario_PDEmp() As String
        Get
            If IsColumnNull("Salario_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Salario_PDEmp, "Salario_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Salario_PDEmp")
                Return
            End If

            Me.Salario_PDEmp = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed on the same path as s_VerbaDec_PDEmp.
    ''' </summary>
    Public Overridable Property s_Anexos_PDEmp() As String
        Get
            If IsColumnNull("Anexos_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Anexos_PDEmp, "Anexos_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Anexos_PDEmp")
                Return
            End If

            Me.Anexos_PDEmp = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed, like the other NumProc properties that follow: an empty string stores null,
    ''' and non-empty text goes through SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumProcINSS_PDEmp() As String
        Get
            If IsColumnNull("NumProcINSS_PDEmp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumProcINSS_PDEmp, "NumProcINSS_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("NumProcINSS_PDEmp")
                Return
            End If

            Me.NumProcINSS_PDEmp = SetIntegerAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed. Each column here is nulled only through its own literal name, so clearing
    ''' this one leaves the other NumProc columns untouched.
    ''' </summary>
    Public Overridable Property s_NumProcIRRF_PDEmp() As String
        Get
            If IsColumnNull("NumProcIRRF_PDEmp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumProcIRRF_PDEmp, "NumProcIRRF_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("NumProcIRRF_PDEmp")
                Return
            End If

            Me.NumProcIRRF_PDEmp = SetIntegerAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed, handled exactly as s_NumProcINSS_PDEmp.
    ''' </summary>
    Public Overridable Property s_NumProcFGTS_PDEmp() As String
        Get
            If IsColumnNull("NumProcFGTS_PDEmp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumProcFGTS_PDEmp, "NumProcFGTS_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("NumProcFGTS_PDEmp")
                Return
            End If

            Me.NumProcFGTS_PDEmp = SetIntegerAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed on the shared byte path.
    ''' </summary>
    Public Overridable Property s_VerbaIrrfPlr_PDEmp() As String
        Get
            If IsColumnNull("VerbaIrrfPlr_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.VerbaIrrfPlr_PDEmp, "VerbaIrrfPlr_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("VerbaIrrfPlr_PDEmp")
                Return
            End If

            Me.VerbaIrrfPlr_PDEmp = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column. A null reads as "", so a form bound to it shows an empty field rather than
    ''' failing on a database null.
    ''' </summary>
    Public Overridable Property s_DiasHoras_PDEmp() As String
        Get
            If IsColumnNull("DiasHoras_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.DiasHoras_PDEmp, "DiasHoras_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("DiasHoras_PDEmp")
                Return
            End If

            Me.DiasHoras_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column, like the CodInc properties after it.
    ''' </summary>
    Public Overridable Property s_CodIncINSS_PDEmp() As String
        Get
            If IsColumnNull("CodIncINSS_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodIncINSS_PDEmp, "CodIncINSS_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CodIncINSS_PDEmp")
                Return
            End If

            Me.CodIncINSS_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column. Because clearing returns before the typed assignment, CodIncIRRF_PDEmp itself
    ''' is never set to an empty string by this property.
    ''' </summary>
    Public Overridable Property s_CodIncIRRF_PDEmp() As String
        Get
            If IsColumnNull("CodIncIRRF_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodIncIRRF_PDEmp, "CodIncIRRF_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CodIncIRRF_PDEmp")
                Return
            End If

            Me.CodIncIRRF_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column on the same path as s_CodIncINSS_PDEmp.
    ''' </summary>
    Public Overridable Property s_CodIncFGTS_PDEmp() As String
        Get
            If IsColumnNull("CodIncFGTS_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodIncFGTS_PDEmp, "CodIncFGTS_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CodIncFGTS_PDEmp")
                Return
            End If

            Me.CodIncFGTS_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed. Non-empty text is handed to SetByteAsString without validation here.
    ''' </summary>
    Public Overridable Property s_ExtensaoDecisao_PDEmp() As String
        Get
            If IsColumnNull("ExtensaoDecisao_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.ExtensaoDecisao_PDEmp, "ExtensaoDecisao_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("ExtensaoDecisao_PDEmp")
                Return
            End If

            Me.ExtensaoDecisao_PDEmp = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Start of a date range. Each bound is nulled and set independently, and this property does
    ''' not compare the start with TerminoValidade_PDEmp.
    ''' </summary>
    Public Overridable Property s_InicioValidade_PDEmp() As String
        Get
            If IsColumnNull("InicioValidade_PDEmp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.InicioValidade_PDEmp, "InicioValidade_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("InicioValidade_PDEmp")
                Return
            End If

            Me.InicioValidade_PDEmp = SetDateTimeAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' End of the date range. Like the start, "" here means an open, null bound, and no ordering
    ''' against InicioValidade_PDEmp is checked.
    ''' </summary>
    Public Overridable Property s_TerminoValidade_PDEmp() As String
        Get
            If IsColumnNull("TerminoValidade_PDEmp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.TerminoValidade_PDEmp, "TerminoValidade_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("TerminoValidade_PDEmp")
                Return
            End If

            Me.TerminoValidade_PDEmp = SetDateTimeAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed, like the two DiasTrabDesc properties after it.
    ''' </summary>
    Public Overridable Property s_DiasTrabDescFolha_PDEmp() As String
        Get
            If IsColumnNull("DiasTrabDescFolha_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.DiasTrabDescFolha_PDEmp, "DiasTrabDescFolha_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("DiasTrabDescFolha_PDEmp")
                Return
            End If

            Me.DiasTrabDescFolha_PDEmp = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed. Clearing this column does not affect the sibling DiasTrabDesc columns, since
    ''' each uses its own literal name.
    ''' </summary>
    Public Overridable Property s_DiasTrabDescAdiant_PDEmp() As String
        Get
            If IsColumnNull("DiasTrabDescAdiant_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.DiasTrabDescAdiant_PDEmp, "DiasTrabDescAdiant_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("DiasTrabDescAdiant_PDEmp")
                Return
            End If

            Me.DiasTrabDescAdiant_PDEmp = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed on the same path as s_DiasTrabDescFolha_PDEmp.
    ''' </summary>
    Public Overridable Property s_DiasTrabDescRescisao_PDEmp() As String
        Get
            If IsColumnNull("DiasTrabDescRescisao_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.DiasTrabDescRescisao_PDEmp, "DiasTrabDescRescisao_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("DiasTrabDescRescisao_PDEmp")
                Return
            End If

            Me.DiasTrabDescRescisao_PDEmp = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column handled like s_Cap_PDEmp, with its own column name.
    ''' </summary>
    Public Overridable Property s_CapEstorno_PDEmp() As String
        Get
            If IsColumnNull("CapEstorno_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapEstorno_PDEmp, "CapEstorno_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CapEstorno_PDEmp")
                Return
            End If

            Me.CapEstorno_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column. An observation cannot be saved as an empty string through this property,
    ''' because "" becomes null.
    ''' </summary>
    Public Overridable Property s_Observacao_PDEmp() As String
        Get
            If IsColumnNull("Observacao_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Observacao_PDEmp, "Observacao_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Observacao_PDEmp")
                Return
            End If

            Me.Observacao_PDEmp = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column. As with every property in this class, null and "" are treated as the same value
    ''' in both directions.
    ''' </summary>
    Public Overridable Property s_Natureza_PDEmp() As String
        Get
            If IsColumnNull("Natureza_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Natureza_PDEmp, "Natureza_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Natureza_PDEmp")
                Return
            End If

            Me.Natureza_PDEmp = SetStringAsString(value)
        End Set
    End Property


#End Region

End Class
