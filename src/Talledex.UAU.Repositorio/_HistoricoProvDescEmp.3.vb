' Exposes the columns of a SqlClientEntity-derived record as text properties whose names carry an
' s_ prefix. A getter checks the column for null first and returns String.Empty in that case.
' Otherwise it fetches the value with GetField, passing both the fields entry and the column name,
' and converts it with the Get...AsString helper chosen by the column's type: String, Byte,
' Double, DateTime, Integer or Boolean. A setter sends empty text to SetColumnNull and all other
' text through the matching Set...AsString helper into the member named without the prefix. Reads
' and writes therefore take different paths, and since the class is MustInherit and every property
' is Overridable, a derived class can replace either direction.
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _HistoricoProvDescEmp
    Inherits SqlClientEntity

#Region "Propriedades"

    ''' <summary>
    ''' Reads skip the Inss_PDEmp member and go to GetField directly, while writes assign
    ''' Inss_PDEmp, so code that runs when that member is assigned runs on write but not on read.
    ''' </summary>
    Public Overridable Property s_Inss_PDEmp() As String
        Get
            ' A null column comes back as String.Empty, the same text the setter turns into null,
            ' so null and empty round-trip through every s_ property. For a String column this
            ' also means this property cannot store an empty text as a value, only as null.
            If IsColumnNull("Inss_PDEmp") Then Return String.Empty
            ' The null check comes first so the conversion helper is never given a null column.
            ' The column name appears in IsColumnNull, GetField and SetColumnNull. All three must
            ' stay the same when a column is renamed.
            Return GetStringAsString(GetField(fields.Inss_PDEmp, "Inss_PDEmp"))
        End Get
        Set
            ' VB's = operator on strings treats Nothing as equal to String.Empty, so assigning
            ' Nothing also nulls the column. Only an exact empty text counts. A value of spaces,
            ' such as " ", is not empty and goes on to the conversion below.
            If String.Empty = Value Then
                ' On this branch neither SetStringAsString nor the Inss_PDEmp member is used, so
                ' code that runs when Inss_PDEmp is assigned does not run when the column is
                ' cleared.
                SetColumnNull("Inss_PDEmp")
            Else
                ' Non-empty text is assigned through the typed property, so the column receives
                ' the helper's converted result, not the raw text.
                Inss_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same String helper pair as s_Inss_PDEmp. Setting "abc" calls
    ''' SetStringAsString("abc") and assigns the result to Fgts_PDEmp. Setting "" or Nothing calls
    ''' SetColumnNull("Fgts_PDEmp") instead.
    ''' </summary>
    Public Overridable Property s_Fgts_PDEmp() As String
        Get
            If IsColumnNull("Fgts_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Fgts_PDEmp, "Fgts_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("Fgts_PDEmp")
            Else
                Fgts_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first property backed by the Byte helpers. Only what SetByteAsString returns is
    ''' kept, so reading back gives GetByteAsString's text for the stored value, which need not
    ''' match the text that was set.
    ''' </summary>
    Public Overridable Property s_DecTerceiro_PDEmp() As String
        Get
            If IsColumnNull("DecTerceiro_PDEmp") Then Return String.Empty
            ' Text is read and written through the Byte helpers. Text that the helper cannot
            ' convert is not turned into null, because only empty text reaches SetColumnNull.
            Return GetByteAsString(GetField(fields.DecTerceiro_PDEmp, "DecTerceiro_PDEmp"))
        End Get
        Set
            ' The emptiness test runs before any Byte conversion, so SetByteAsString is only given
            ' text that is neither empty nor Nothing.
            If String.Empty = Value Then
                SetColumnNull("DecTerceiro_PDEmp")
            Else
                DecTerceiro_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same Byte pattern as s_DecTerceiro_PDEmp, and only the column name and the
    ''' member assigned differ. A change to the pattern has to be repeated in each copy.
    ''' </summary>
    Public Overridable Property s_Ferias_PDEmp() As String
        Get
            If IsColumnNull("Ferias_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Ferias_PDEmp, "Ferias_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("Ferias_PDEmp")
            Else
                Ferias_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clearing and then reading works like this: setting "" calls SetColumnNull("PensaoAl_PDEmp").
    ''' A later read checks IsColumnNull("PensaoAl_PDEmp") first and, when it reports null, returns
    ''' String.Empty without calling GetField or GetByteAsString.
    ''' </summary>
    Public Overridable Property s_PensaoAl_PDEmp() As String
        Get
            If IsColumnNull("PensaoAl_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.PensaoAl_PDEmp, "PensaoAl_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("PensaoAl_PDEmp")
            Else
                PensaoAl_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' GetField receives fields.ContSindical_PDEmp and the text "ContSindical_PDEmp" together. Both
    ''' arguments refer to the same column and have to be kept in step when either changes.
    ''' </summary>
    Public Overridable Property s_ContSindical_PDEmp() As String
        Get
            If IsColumnNull("ContSindical_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.ContSindical_PDEmp, "ContSindical_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("ContSindical_PDEmp")
            Else
                ContSindical_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is another Byte column. The text form on both sides comes from the Byte helper pair,
    ''' never from the String helpers.
    ''' </summary>
    Public Overridable Property s_BaseAdtoQuinz_PDEmp() As String
        Get
            If IsColumnNull("BaseAdtoQuinz_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.BaseAdtoQuinz_PDEmp, "BaseAdtoQuinz_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("BaseAdtoQuinz_PDEmp")
            Else
                BaseAdtoQuinz_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same Byte pattern. Empty text clears AtInat_PDEmp and any other text is
    ''' converted by SetByteAsString before assignment.
    ''' </summary>
    Public Overridable Property s_AtInat_PDEmp() As String
        Get
            If IsColumnNull("AtInat_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.AtInat_PDEmp, "AtInat_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("AtInat_PDEmp")
            Else
                AtInat_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with the other Byte columns, the setter assigns VerbaIrrf_PDEmp rather than calling a
    ''' column-level write, so the value reaches the column through that member.
    ''' </summary>
    Public Overridable Property s_VerbaIrrf_PDEmp() As String
        Get
            If IsColumnNull("VerbaIrrf_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.VerbaIrrf_PDEmp, "VerbaIrrf_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("VerbaIrrf_PDEmp")
            Else
                VerbaIrrf_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a Byte column like s_VerbaIrrf_PDEmp. Reading and writing use only its own column
    ''' name and member.
    ''' </summary>
    Public Overridable Property s_VerbaDec_PDEmp() As String
        Get
            If IsColumnNull("VerbaDec_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.VerbaDec_PDEmp, "VerbaDec_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("VerbaDec_PDEmp")
            Else
                VerbaDec_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VerbaInss_PDEmp() As String
        Get
            If IsColumnNull("VerbaInss_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.VerbaInss_PDEmp, "VerbaInss_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("VerbaInss_PDEmp")
            Else
                VerbaInss_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same Byte pattern. A value of Nothing also clears Fixo_PDEmp, because the VB
    ''' string comparison treats Nothing as empty.
    ''' </summary>
    Public Overridable Property s_Fixo_PDEmp() As String
        Get
            If IsColumnNull("Fixo_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Fixo_PDEmp, "Fixo_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("Fixo_PDEmp")
            Else
                Fixo_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a Double column, unlike the String and Byte columns above. How numbers are formatted
    ''' on read and parsed on write is decided only by the GetDoubleAsString and SetDoubleAsString
    ''' pair.
    ''' </summary>
    Public Overridable Property s_ValorLimite_PDEmp() As String
        Get
            If IsColumnNull("ValorLimite_PDEmp") Then Return String.Empty
            ' Every non-empty text, including "0", goes to SetDoubleAsString. Setting "0"
            ' therefore stores zero while "" stores null, so zero and null stay distinct.
            Return GetDoubleAsString(GetField(fields.ValorLimite_PDEmp, "ValorLimite_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("ValorLimite_PDEmp")
            Else
                ValorLimite_PDEmp = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting "12.5" calls SetDoubleAsString("12.5") and assigns its result to ValorExterno_PDEmp.
    ''' A later read returns GetDoubleAsString of the stored field, not the text that was passed in.
    ''' </summary>
    Public Overridable Property s_ValorExterno_PDEmp() As String
        Get
            If IsColumnNull("ValorExterno_PDEmp") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.ValorExterno_PDEmp, "ValorExterno_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("ValorExterno_PDEmp")
            Else
                ValorExterno_PDEmp = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the Byte helpers like s_DecTerceiro_PDEmp, so the same read-back behaviour applies
    ''' here.
    ''' </summary>
    Public Overridable Property s_Instituto_PDEmp() As String
        Get
            If IsColumnNull("Instituto_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Instituto_PDEmp, "Instituto_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("Instituto_PDEmp")
            Else
                Instituto_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the String helper pair. The getter and setter both address the column as
    ''' "UsrCad_PDEmp".
    ''' </summary>
    Public Overridable Property s_UsrCad_PDEmp() As String
        Get
            If IsColumnNull("UsrCad_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.UsrCad_PDEmp, "UsrCad_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("UsrCad_PDEmp")
            Else
                UsrCad_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a DateTime column. Non-empty text goes to SetDateTimeAsString before DataCad_PDEmp
    ''' is assigned, while empty text clears the column instead of producing a date.
    ''' </summary>
    Public Overridable Property s_DataCad_PDEmp() As String
        Get
            If IsColumnNull("DataCad_PDEmp") Then Return String.Empty
            ' The text format is whatever GetDateTimeAsString produces and SetDateTimeAsString
            ' accepts. A value read here and written back passes through both helpers.
            Return GetDateTimeAsString(GetField(fields.DataCad_PDEmp, "DataCad_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("DataCad_PDEmp")
            Else
                DataCad_PDEmp = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEntidade_PDEmp() As String
        Get
            If IsColumnNull("CodEntidade_PDEmp") Then Return String.Empty
            ' As with the Double columns, "0" is stored as 0 and only empty text clears the
            ' column.
            Return GetIntegerAsString(GetField(fields.CodEntidade_PDEmp, "CodEntidade_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("CodEntidade_PDEmp")
            Else
                ' Every non-empty text, whatever its content, is handed to SetIntegerAsString.
                ' This setter does no parsing or range check of its own.
                CodEntidade_PDEmp = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the String helper pair. Empty text clears Cap_PDEmp rather than storing an empty value.
    ''' </summary>
    Public Overridable Property s_Cap_PDEmp() As String
        Get
            If IsColumnNull("Cap_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Cap_PDEmp, "Cap_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("Cap_PDEmp")
            Else
                Cap_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same String pattern as s_UsrCad_PDEmp, with its own column name and member.
    ''' </summary>
    Public Overridable Property s_UsrAlt_PDEmp() As String
        Get
            If IsColumnNull("UsrAlt_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.UsrAlt_PDEmp, "UsrAlt_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("UsrAlt_PDEmp")
            Else
                UsrAlt_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same DateTime helper pair as s_DataCad_PDEmp, so text read from one goes through
    ''' the same SetDateTimeAsString conversion when written to the other.
    ''' </summary>
    Public Overridable Property s_DataAlt_PDEmp() As String
        Get
            If IsColumnNull("DataAlt_PDEmp") Then Return String.Empty
            ' Null reads as empty here as well. Writing back an empty text read from this property
            ' keeps the column null and does not set a date.
            Return GetDateTimeAsString(GetField(fields.DataAlt_PDEmp, "DataAlt_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("DataAlt_PDEmp")
            Else
                DataAlt_PDEmp = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Retencao_PDEmp() As String
        Get
            If IsColumnNull("Retencao_PDEmp") Then Return String.Empty
            ' This column has three states. Null reads as empty, and each Boolean value reads as
            ' the helper's text, so an empty result is not the same as false.
            Return GetBooleanAsString(GetField(fields.Retencao_PDEmp, "Retencao_PDEmp"))
        End Get
        Set
            ' Empty text clears the column to null. Any other text goes to SetBooleanAsString, so
            ' which texts count as true or false is decided by that helper alone.
            If String.Empty = Value Then
                SetColumnNull("Retencao_PDEmp")
            Else
                Retencao_PDEmp = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the String helper pair. Both the read and the clear address the column by the text
    ''' "CodTv_PDEmp".
    ''' </summary>
    Public Overridable Property s_CodTv_PDEmp() As String
        Get
            If IsColumnNull("CodTv_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CodTv_PDEmp, "CodTv_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("CodTv_PDEmp")
            Else
                CodTv_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is an Integer column. Setting "7" calls SetIntegerAsString("7") and assigns the result
    ''' to CodPesFav_PDEmp, while setting "" clears it.
    ''' </summary>
    Public Overridable Property s_CodPesFav_PDEmp() As String
        Get
            If IsColumnNull("CodPesFav_PDEmp") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.CodPesFav_PDEmp, "CodPesFav_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("CodPesFav_PDEmp")
            Else
                CodPesFav_PDEmp = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the String pattern. A non-empty value is converted by SetStringAsString before
    ''' ChequeNominal_PDEmp is assigned.
    ''' </summary>
    Public Overridable Property s_ChequeNominal_PDEmp() As String
        Get
            If IsColumnNull("ChequeNominal_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.ChequeNominal_PDEmp, "ChequeNominal_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("ChequeNominal_PDEmp")
            Else
                ChequeNominal_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DiasTrab_PDEmp() As String
        Get
            If IsColumnNull("DiasTrab_PDEmp") Then Return String.Empty
            ' As with Retencao_PDEmp, empty means null here and is not the same as false.
            Return GetBooleanAsString(GetField(fields.DiasTrab_PDEmp, "DiasTrab_PDEmp"))
        End Get
        Set
            ' The same three-way rule as s_Retencao_PDEmp applies. Empty or Nothing clears the
            ' column, and everything else is interpreted by SetBooleanAsString.
            If String.Empty = Value Then
                SetColumnNull("DiasTrab_PDEmp")
            Else
                DiasTrab_PDEmp = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This String property and s_CodEventoPonto_PDEmp below follow an identical pattern and differ
    ''' only in column name and member.
    ''' </summary>
    Public Overridable Property s_CodEventoRes_PDEmp() As String
        Get
            If IsColumnNull("CodEventoRes_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CodEventoRes_PDEmp, "CodEventoRes_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("CodEventoRes_PDEmp")
            Else
                CodEventoRes_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEventoPonto_PDEmp() As String
        Get
            If IsColumnNull("CodEventoPonto_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CodEventoPonto_PDEmp, "CodEventoPonto_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("CodEventoPonto_PDEmp")
            Else
                CodEventoPonto_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a Byte column. Empty text clears Anexos_PDEmp, and other text is converted by
    ''' SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Anexos_PDEmp() As String
        Get
            If IsColumnNull("Anexos_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Anexos_PDEmp, "Anexos_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("Anexos_PDEmp")
            Else
                Anexos_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the Byte helpers, even though its value is read and written as text like the other
    ''' columns.
    ''' </summary>
    Public Overridable Property s_Salario_PDEmp() As String
        Get
            If IsColumnNull("Salario_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Salario_PDEmp, "Salario_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("Salario_PDEmp")
            Else
                Salario_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the String helper pair. Text of spaces is not empty and is stored through
    ''' SetStringAsString rather than clearing Natureza_PDEmp.
    ''' </summary>
    Public Overridable Property s_Natureza_PDEmp() As String
        Get
            If IsColumnNull("Natureza_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Natureza_PDEmp, "Natureza_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("Natureza_PDEmp")
            Else
                Natureza_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The NumProcINSS, NumProcIRRF and NumProcFGTS properties share the same Integer pattern. A
    ''' change to one usually has to be made in all three.
    ''' </summary>
    Public Overridable Property s_NumProcINSS_PDEmp() As String
        Get
            If IsColumnNull("NumProcINSS_PDEmp") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.NumProcINSS_PDEmp, "NumProcINSS_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("NumProcINSS_PDEmp")
            Else
                NumProcINSS_PDEmp = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the Integer pattern. Reading gives GetIntegerAsString's text for the stored value,
    ''' or String.Empty when the column is null.
    ''' </summary>
    Public Overridable Property s_NumProcIRRF_PDEmp() As String
        Get
            If IsColumnNull("NumProcIRRF_PDEmp") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.NumProcIRRF_PDEmp, "NumProcIRRF_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("NumProcIRRF_PDEmp")
            Else
                NumProcIRRF_PDEmp = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the Integer pattern. Setting "" calls SetColumnNull("NumProcFGTS_PDEmp") and skips
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumProcFGTS_PDEmp() As String
        Get
            If IsColumnNull("NumProcFGTS_PDEmp") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.NumProcFGTS_PDEmp, "NumProcFGTS_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("NumProcFGTS_PDEmp")
            Else
                NumProcFGTS_PDEmp = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a Byte column like s_VerbaIrrf_PDEmp. The two are separate columns with separate
    ''' names and members.
    ''' </summary>
    Public Overridable Property s_VerbaIrrfPlr_PDEmp() As String
        Get
            If IsColumnNull("VerbaIrrfPlr_PDEmp") Then Return String.Empty
            Return GetByteAsString(GetField(fields.VerbaIrrfPlr_PDEmp, "VerbaIrrfPlr_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("VerbaIrrfPlr_PDEmp")
            Else
                VerbaIrrfPlr_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the String helper pair. The column name "DiasHoras_PDEmp" must match between the
    ''' getter's null check and the setter's clear.
    ''' </summary>
    Public Overridable Property s_DiasHoras_PDEmp() As String
        Get
            If IsColumnNull("DiasHoras_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.DiasHoras_PDEmp, "DiasHoras_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("DiasHoras_PDEmp")
            Else
                DiasHoras_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This String property and s_CodIncIRRF_PDEmp below follow the same pattern as the other
    ''' String columns. Null reads as empty, and empty writes as null.
    ''' </summary>
    Public Overridable Property s_CodIncINSS_PDEmp() As String
        Get
            If IsColumnNull("CodIncINSS_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CodIncINSS_PDEmp, "CodIncINSS_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("CodIncINSS_PDEmp")
            Else
                CodIncINSS_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the String pattern. A non-empty value is converted by SetStringAsString and assigned
    ''' to CodIncIRRF_PDEmp.
    ''' </summary>
    Public Overridable Property s_CodIncIRRF_PDEmp() As String
        Get
            If IsColumnNull("CodIncIRRF_PDEmp") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CodIncIRRF_PDEmp, "CodIncIRRF_PDEmp"))
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull("CodIncIRRF_PDEmp")
            Else
                CodIncIRRF_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

End Class
