' Presents each column of the _ProvDescFunc row as an overridable String property with an s_
' prefix, so callers can read and write every value as text without handling nulls or native
' types. Each getter first asks the SqlClientEntity base, through IsColumnNull, whether the named
' column is null and returns String.Empty if so. Otherwise it fetches the value with GetField and
' passes it to the Get…AsString helper for the column's native type: Byte, Double, String,
' DateTime, Integer or Boolean. Each setter reverses this: an empty value nulls the column, and
' any other text goes through the matching Set…AsString helper and is assigned to the typed
' property of the same name without the s_ prefix. The properties share only the row held by the
' base class, touch one column each and need no particular call order.
Partial Public MustInherit Class _ProvDescFunc
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Public s_ Properties "

    ''' <summary>
    ''' Byte-backed column: text goes through GetByteAsString on read and SetByteAsString on write,
    ''' so those helpers alone decide which strings are accepted and how the byte is shown.
    ''' </summary>
    Public Overridable Property s_AtInat_PDFunc() As String
        Get
            ' The null test runs before GetField, so a null column never reaches the Byte
            ' conversion; callers get String.Empty instead of a DBNull or an exception.
            If Me.IsColumnNull("AtInat_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.AtInat_PDFunc, "AtInat_PDFunc"))
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either ""
            ' or Nothing clears the column; a string of spaces is not empty and is handed to the
            ' converter.
            If String.Empty = Value Then
                Me.SetColumnNull("AtInat_PDFunc")
            Else
                ' The write goes through the typed AtInat_PDFunc property rather than the raw
                ' field, so any handling in that property also applies to writes made as text.
                Me.AtInat_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Byte pattern as s_AtInat_PDFunc. Example: setting "" calls SetColumnNull, and a later
    ''' read takes the IsColumnNull branch and returns "" without calling GetByteAsString.
    ''' </summary>
    Public Overridable Property s_VerbaIrrf_PDFunc() As String
        Get
            If Me.IsColumnNull("VerbaIrrf_PDFunc") Then
                Return String.Empty
            End If
            ' The column name appears as a literal both in the IsColumnNull check and in GetField,
            ' next to the fields entry; a renamed column needs every literal in the property
            ' changed, or the null check and the read would look at different columns.
            Return Me.GetByteAsString(Me.GetField(Me.fields.VerbaIrrf_PDFunc, "VerbaIrrf_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("VerbaIrrf_PDFunc")
            Else
                Me.VerbaIrrf_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed like the properties above; the getter and setter each touch only
    ''' VerbaDec_PDFunc, so setting it leaves every other column of the row unchanged.
    ''' </summary>
    Public Overridable Property s_VerbaDec_PDFunc() As String
        Get
            If Me.IsColumnNull("VerbaDec_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.VerbaDec_PDFunc, "VerbaDec_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("VerbaDec_PDFunc")
            Else
                ' Reached only for non-empty text; SetByteAsString's result is stored as it is,
                ' with no range check made here.
                Me.VerbaDec_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed; reading a null column and reading one cleared through this setter give the same
    ''' "", so the caller cannot tell those two states apart.
    ''' </summary>
    Public Overridable Property s_VerbaInss_PDFunc() As String
        Get
            If Me.IsColumnNull("VerbaInss_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.VerbaInss_PDFunc, "VerbaInss_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("VerbaInss_PDFunc")
            Else
                Me.VerbaInss_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed, read with GetByteAsString like the other byte columns in this class.
    ''' </summary>
    Public Overridable Property s_Fixo_PDFunc() As String
        Get
            If Me.IsColumnNull("Fixo_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.Fixo_PDFunc, "Fixo_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Fixo_PDFunc")
            Else
                Me.Fixo_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed: GetDoubleAsString and SetDoubleAsString decide the text form of the number,
    ''' such as decimal separator and precision, so parsing of the returned string must match those
    ''' helpers.
    ''' </summary>
    Public Overridable Property s_ValorLimite_PDFunc() As String
        Get
            If Me.IsColumnNull("ValorLimite_PDFunc") Then
                Return String.Empty
            End If
            ' A stored 0 is not null, so it takes this branch and comes back as the helper's text
            ' for zero, never as "" — only a true null reads as empty.
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorLimite_PDFunc, "ValorLimite_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorLimite_PDFunc")
            Else
                ' Any non-empty text, including text that is not numeric, is handed to
                ' SetDoubleAsString; whatever it does with such input decides the outcome of this
                ' assignment.
                Me.ValorLimite_PDFunc = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second Double-backed column, using the same helper pair as s_ValorLimite_PDFunc, so both
    ''' render numbers identically.
    ''' </summary>
    Public Overridable Property s_ValorExterno_PDFunc() As String
        Get
            If Me.IsColumnNull("ValorExterno_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorExterno_PDFunc, "ValorExterno_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorExterno_PDFunc")
            Else
                Me.ValorExterno_PDFunc = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed; same null handling and conversion path as s_AtInat_PDFunc.
    ''' </summary>
    Public Overridable Property s_Instituto_PDFunc() As String
        Get
            If Me.IsColumnNull("Instituto_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.Instituto_PDFunc, "Instituto_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Instituto_PDFunc")
            Else
                Me.Instituto_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed: writing "" stores a null rather than an empty string, so an empty text value
    ''' cannot be kept in this column through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_PDFunc() As String
        Get
            If Me.IsColumnNull("UsrCad_PDFunc") Then
                Return String.Empty
            End If
            ' A non-null empty string already in the column passes the null test and comes back
            ' through GetStringAsString, so "" may also be read from a column that is not null.
            Return Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_PDFunc, "UsrCad_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCad_PDFunc")
            Else
                Me.UsrCad_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime-backed: the date text accepted by SetDateTimeAsString and produced by
    ''' GetDateTimeAsString sets the format callers must use. A read followed by a write of the same
    ''' string depends on those two agreeing.
    ''' </summary>
    Public Overridable Property s_DataCad_PDFunc() As String
        Get
            If Me.IsColumnNull("DataCad_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_PDFunc, "DataCad_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCad_PDFunc")
            Else
                ' Only non-empty text reaches the date conversion; clearing the date is done
                ' solely by passing "" or Nothing.
                Me.DataCad_PDFunc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed: a stored 0 is returned as GetIntegerAsString's text for zero, while "" means
    ''' the column is null.
    ''' </summary>
    Public Overridable Property s_CodEntidade_PDFunc() As String
        Get
            If Me.IsColumnNull("CodEntidade_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(Me.fields.CodEntidade_PDFunc, "CodEntidade_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodEntidade_PDFunc")
            Else
                Me.CodEntidade_PDFunc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed, sharing the String path with s_UsrCad_PDFunc.
    ''' </summary>
    Public Overridable Property s_Cap_PDFunc() As String
        Get
            If Me.IsColumnNull("Cap_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.Cap_PDFunc, "Cap_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Cap_PDFunc")
            Else
                Me.Cap_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed; like s_UsrCad_PDFunc, an empty assignment nulls the column instead of storing
    ''' "".
    ''' </summary>
    Public Overridable Property s_UsrAlt_PDFunc() As String
        Get
            If Me.IsColumnNull("UsrAlt_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.UsrAlt_PDFunc, "UsrAlt_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrAlt_PDFunc")
            Else
                Me.UsrAlt_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime-backed, paired with s_DataCad_PDFunc through the same conversion helpers; each
    ''' property sets only its own column.
    ''' </summary>
    Public Overridable Property s_DataAlt_PDFunc() As String
        Get
            If Me.IsColumnNull("DataAlt_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAlt_PDFunc, "DataAlt_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataAlt_PDFunc")
            Else
                Me.DataAlt_PDFunc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed: the true and false texts returned, and the texts accepted on write, come
    ''' from GetBooleanAsString and SetBooleanAsString, so code testing the result must compare
    ''' against that wording.
    ''' </summary>
    Public Overridable Property s_Retencao_PDFunc() As String
        Get
            If Me.IsColumnNull("Retencao_PDFunc") Then
                Return String.Empty
            End If
            ' A stored False is not null, so it is converted here and does not come back as "".
            Return Me.GetBooleanAsString(Me.GetField(Me.fields.Retencao_PDFunc, "Retencao_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Retencao_PDFunc")
            Else
                Me.Retencao_PDFunc = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed; the value is passed through GetStringAsString and SetStringAsString unchanged
    ''' by this property.
    ''' </summary>
    Public Overridable Property s_CodTv_PDFunc() As String
        Get
            If Me.IsColumnNull("CodTv_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CodTv_PDFunc, "CodTv_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodTv_PDFunc")
            Else
                Me.CodTv_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed, converted with the same helper pair as s_CodEntidade_PDFunc.
    ''' </summary>
    Public Overridable Property s_CodPesFav_PDFunc() As String
        Get
            If Me.IsColumnNull("CodPesFav_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(Me.fields.CodPesFav_PDFunc, "CodPesFav_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodPesFav_PDFunc")
            Else
                Me.CodPesFav_PDFunc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed; the same null-as-empty rule applies as for the other text columns.
    ''' </summary>
    Public Overridable Property s_ChequeNominal_PDFunc() As String
        Get
            If Me.IsColumnNull("ChequeNominal_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.ChequeNominal_PDFunc, "ChequeNominal_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ChequeNominal_PDFunc")
            Else
                Me.ChequeNominal_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed like s_Retencao_PDFunc; a null column reads as "" rather than as false, so
    ''' callers see three states: "", true text and false text.
    ''' </summary>
    Public Overridable Property s_DiasTrab_PDFunc() As String
        Get
            If Me.IsColumnNull("DiasTrab_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(Me.fields.DiasTrab_PDFunc, "DiasTrab_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DiasTrab_PDFunc")
            Else
                Me.DiasTrab_PDFunc = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed; an empty assignment sends the column to null through SetColumnNull.
    ''' </summary>
    Public Overridable Property s_CodEventoRes_PDFunc() As String
        Get
            If Me.IsColumnNull("CodEventoRes_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CodEventoRes_PDFunc, "CodEventoRes_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodEventoRes_PDFunc")
            Else
                Me.CodEventoRes_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed; reading and writing follow the same path as s_AtInat_PDFunc.
    ''' </summary>
    Public Overridable Property s_Anexos_PDFunc() As String
        Get
            If Me.IsColumnNull("Anexos_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.Anexos_PDFunc, "Anexos_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Anexos_PDFunc")
            Else
                Me.Anexos_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed; converted with GetByteAsString and SetByteAsString like the other byte columns.
    ''' </summary>
    Public Overridable Property s_Salario_PDFunc() As String
        Get
            If Me.IsColumnNull("Salario_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.Salario_PDFunc, "Salario_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Salario_PDFunc")
            Else
                Me.Salario_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed; each NumProc property reads and writes its own column independently.
    ''' </summary>
    Public Overridable Property s_NumProcINSS_PDFunc() As String
        Get
            If Me.IsColumnNull("NumProcINSS_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumProcINSS_PDFunc, "NumProcINSS_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumProcINSS_PDFunc")
            Else
                Me.NumProcINSS_PDFunc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed, same conversion as s_NumProcINSS_PDFunc.
    ''' </summary>
    Public Overridable Property s_NumProcIRRF_PDFunc() As String
        Get
            If Me.IsColumnNull("NumProcIRRF_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumProcIRRF_PDFunc, "NumProcIRRF_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumProcIRRF_PDFunc")
            Else
                Me.NumProcIRRF_PDFunc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed, same conversion as s_NumProcINSS_PDFunc.
    ''' </summary>
    Public Overridable Property s_NumProcFGTS_PDFunc() As String
        Get
            If Me.IsColumnNull("NumProcFGTS_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumProcFGTS_PDFunc, "NumProcFGTS_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumProcFGTS_PDFunc")
            Else
                Me.NumProcFGTS_PDFunc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed, converted with the same helpers as s_VerbaIrrf_PDFunc.
    ''' </summary>
    Public Overridable Property s_VerbaIrrfPlr_PDFunc() As String
        Get
            If Me.IsColumnNull("VerbaIrrfPlr_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.VerbaIrrfPlr_PDFunc, "VerbaIrrfPlr_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("VerbaIrrfPlr_PDFunc")
            Else
                Me.VerbaIrrfPlr_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed, although paired by name with Byte-backed DiasTrab columns; its text passes
    ''' through without numeric conversion.
    ''' </summary>
    Public Overridable Property s_DiasHoras_PDFunc() As String
        Get
            If Me.IsColumnNull("DiasHoras_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.DiasHoras_PDFunc, "DiasHoras_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DiasHoras_PDFunc")
            Else
                Me.DiasHoras_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed; the CodInc properties for INSS, IRRF and FGTS each read and write their own
    ''' column, and nothing here keeps them in step.
    ''' </summary>
    Public Overridable Property s_CodIncINSS_PDFunc() As String
        Get
            If Me.IsColumnNull("CodIncINSS_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CodIncINSS_PDFunc, "CodIncINSS_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodIncINSS_PDFunc")
            Else
                Me.CodIncINSS_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed, following the same pattern as s_CodIncINSS_PDFunc.
    ''' </summary>
    Public Overridable Property s_CodIncIRRF_PDFunc() As String
        Get
            If Me.IsColumnNull("CodIncIRRF_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CodIncIRRF_PDFunc, "CodIncIRRF_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodIncIRRF_PDFunc")
            Else
                Me.CodIncIRRF_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed, following the same pattern as s_CodIncINSS_PDFunc.
    ''' </summary>
    Public Overridable Property s_CodIncFGTS_PDFunc() As String
        Get
            If Me.IsColumnNull("CodIncFGTS_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CodIncFGTS_PDFunc, "CodIncFGTS_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodIncFGTS_PDFunc")
            Else
                Me.CodIncFGTS_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed; an empty assignment nulls the column instead of storing a zero byte.
    ''' </summary>
    Public Overridable Property s_ExtensaoDecisao_PDFunc() As String
        Get
            If Me.IsColumnNull("ExtensaoDecisao_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.ExtensaoDecisao_PDFunc, "ExtensaoDecisao_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ExtensaoDecisao_PDFunc")
            Else
                Me.ExtensaoDecisao_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime-backed; the start and end validity dates are set independently, so writing one
    ''' leaves the other column untouched.
    ''' </summary>
    Public Overridable Property s_InicioValidade_PDFunc() As String
        Get
            If Me.IsColumnNull("InicioValidade_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(Me.fields.InicioValidade_PDFunc, "InicioValidade_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("InicioValidade_PDFunc")
            Else
                Me.InicioValidade_PDFunc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime-backed, converted with the same helpers as s_InicioValidade_PDFunc.
    ''' </summary>
    Public Overridable Property s_TerminoValidade_PDFunc() As String
        Get
            If Me.IsColumnNull("TerminoValidade_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(Me.fields.TerminoValidade_PDFunc, "TerminoValidade_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TerminoValidade_PDFunc")
            Else
                Me.TerminoValidade_PDFunc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed; the DiasTrabDesc properties for Folha, Adiant and Rescisao each map to their
    ''' own column.
    ''' </summary>
    Public Overridable Property s_DiasTrabDescFolha_PDFunc() As String
        Get
            If Me.IsColumnNull("DiasTrabDescFolha_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.DiasTrabDescFolha_PDFunc, "DiasTrabDescFolha_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DiasTrabDescFolha_PDFunc")
            Else
                Me.DiasTrabDescFolha_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed, same path as s_DiasTrabDescFolha_PDFunc.
    ''' </summary>
    Public Overridable Property s_DiasTrabDescAdiant_PDFunc() As String
        Get
            If Me.IsColumnNull("DiasTrabDescAdiant_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.DiasTrabDescAdiant_PDFunc, "DiasTrabDescAdiant_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DiasTrabDescAdiant_PDFunc")
            Else
                Me.DiasTrabDescAdiant_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed, same path as s_DiasTrabDescFolha_PDFunc.
    ''' </summary>
    Public Overridable Property s_DiasTrabDescRescisao_PDFunc() As String
        Get
            If Me.IsColumnNull("DiasTrabDescRescisao_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.DiasTrabDescRescisao_PDFunc, "DiasTrabDescRescisao_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DiasTrabDescRescisao_PDFunc")
            Else
                Me.DiasTrabDescRescisao_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed, using the same text path as s_Cap_PDFunc.
    ''' </summary>
    Public Overridable Property s_CapEstorno_PDFunc() As String
        Get
            If Me.IsColumnNull("CapEstorno_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CapEstorno_PDFunc, "CapEstorno_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapEstorno_PDFunc")
            Else
                Me.CapEstorno_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed free text; since "" is written as null, an empty note cannot be told apart
    ''' from a missing one on read.
    ''' </summary>
    Public Overridable Property s_Observacao_PDFunc() As String
        Get
            If Me.IsColumnNull("Observacao_PDFunc") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.Observacao_PDFunc, "Observacao_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Observacao_PDFunc")
            Else
                Me.Observacao_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

End Class
