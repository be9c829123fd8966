Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

#Region " Properties "

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_DescrProd_infp() As String
        Get
            ' The null test runs before GetField so the converter below never receives a null
            ' column value. A null column reads back as String.Empty, which is the default the
            ' summary refers to.
            If IsColumnNull("DescrProd_infp") Then
                ' String.Empty stands for null in both directions. Reading a null column and
                ' assigning the result back therefore leaves it null instead of writing a
                ' value.
                Return String.Empty
            Else
                ' This column name appears in the IsColumnNull call, the GetField call and the
                ' SetColumnNull call. All three must name the same column, or the null test
                ' and the read will look at different columns.
                Return GetStringAsString(GetField(fields.DescrProd_infp, "DescrProd_infp"))
            End If
        End Get

        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column and never reaches the conversion below.
            If String.Empty = value Then
                ' An empty string always becomes a null column, never a stored empty value, so
                ' an empty description and a missing one read back the same.
                SetColumnNull("DescrProd_infp")
            Else
                ' The non-empty branch writes through the typed DescrProd_infp member, so
                ' whatever that member does on assignment also happens here.
                DescrProd_infp = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_Unid_infp() As String
        Get
            If IsColumnNull("Unid_infp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Unid_infp, "Unid_infp"))
            End If
        End Get

        Set(ByVal value As String)
            ' These properties are Overridable. An override of the setter has to keep the
            ' empty-to-null rule, or empty text would reach the converter.
            If String.Empty = value Then
                SetColumnNull("Unid_infp")
            Else
                ' Only the exact empty string is treated as null. Text made of spaces is not
                ' String.Empty and goes to the string converter as given.
                Unid_infp = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_Qtde_infp() As String
        Get
            If IsColumnNull("Qtde_infp") Then
                Return String.Empty
            Else
                ' The quantity is read through the Double converter, so the string returned is
                ' that converter's rendering of a Double, not the raw column text.
                Return GetDoubleAsString(GetField(fields.Qtde_infp, "Qtde_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Qtde_infp")
            Else
                ' No parsing or range check happens in this setter. Whatever SetDoubleAsString
                ' does with text that is not a number applies here unchanged.
                Qtde_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValUnit_infp() As String
        Get
            If IsColumnNull("ValUnit_infp") Then
                Return String.Empty
            Else
                ' A null unit price reads as String.Empty, not "0". Callers doing arithmetic
                ' have to handle the empty string before converting.
                Return GetDoubleAsString(GetField(fields.ValUnit_infp, "ValUnit_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValUnit_infp")
            Else
                ' To store zero, pass "0". Passing String.Empty stores null.
                ValUnit_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_PorcDescProd_infp() As String
        Get
            If IsColumnNull("PorcDescProd_infp") Then
                Return String.Empty
            Else
                ' A null percentage and a zero percentage are distinct here: null reads as
                ' String.Empty, while zero goes through the Double converter.
                Return GetDoubleAsString(GetField(fields.PorcDescProd_infp, "PorcDescProd_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("PorcDescProd_infp")
            Else
                PorcDescProd_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValTotProd_infp() As String
        Get
            If IsColumnNull("ValTotProd_infp") Then
                Return String.Empty
            Else
                ' Nothing links this total to the quantity, unit price or discount columns.
                ' Each is read and written independently, and none is recalculated.
                Return GetDoubleAsString(GetField(fields.ValTotProd_infp, "ValTotProd_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotProd_infp")
            Else
                ' Clearing this total with String.Empty leaves the quantity and price columns
                ' unchanged.
                ValTotProd_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_PorcIPI_Infp() As String
        Get
            ' The column name here ends in "Infp" with a capital I, in every literal and in
            ' the fields member. Keep the same spelling in all places when editing any one of
            ' them.
            If IsColumnNull("PorcIPI_Infp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcIPI_Infp, "PorcIPI_Infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("PorcIPI_Infp")
            Else
                ' A null rate and a zero rate are stored differently: String.Empty gives null,
                ' and "0" gives a stored zero.
                PorcIPI_Infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValIpi_infp() As String
        Get
            If IsColumnNull("ValIpi_infp") Then
                Return String.Empty
            Else
                ' This value is stored as given and is not derived from the rate or the base
                ' in this class.
                Return GetDoubleAsString(GetField(fields.ValIpi_infp, "ValIpi_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValIpi_infp")
            Else
                ValIpi_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_IpiIncideICMS_infp() As String
        Get
            If IsColumnNull("IpiIncideICMS_infp") Then
                Return String.Empty
            Else
                ' Unlike its neighbours, this column is read through the Byte converter, not
                ' the Double one. The text returned is that converter's rendering of a Byte
                ' value.
                Return GetByteAsString(GetField(fields.IpiIncideICMS_infp, "IpiIncideICMS_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IpiIncideICMS_infp")
            Else
                ' Non-empty text is handed to SetByteAsString, so it has to be something that
                ' converter accepts as a Byte. Numeric text that suits the Double columns will
                ' not do here, and no check is made in this setter.
                IpiIncideICMS_infp = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_PorcICMS_Infp() As String
        Get
            If IsColumnNull("PorcICMS_Infp") Then
                Return String.Empty
            Else
                ' This rate uses the same capital-I "Infp" spelling as the column name. The
                ' literal and the fields member must stay identical.
                Return GetDoubleAsString(GetField(fields.PorcICMS_Infp, "PorcICMS_Infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("PorcICMS_Infp")
            Else
                PorcICMS_Infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_PorcReduc_Infp() As String
        Get
            If IsColumnNull("PorcReduc_Infp") Then
                Return String.Empty
            Else
                ' Like the other rate columns, null reads as String.Empty, so an absent
                ' reduction cannot be told apart from an empty field on screen.
                Return GetDoubleAsString(GetField(fields.PorcReduc_Infp, "PorcReduc_Infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("PorcReduc_Infp")
            Else
                PorcReduc_Infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValBaseIcms_Infp() As String
        Get
            If IsColumnNull("ValBaseIcms_Infp") Then
                Return String.Empty
            Else
                ' This base is stored independently. Changing the rate or the reduction above
                ' does not update it.
                Return GetDoubleAsString(GetField(fields.ValBaseIcms_Infp, "ValBaseIcms_Infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValBaseIcms_Infp")
            Else
                ValBaseIcms_Infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValIcmsProd_infp() As String
        Get
            If IsColumnNull("ValIcmsProd_infp") Then
                Return String.Empty
            Else
                ' This value is kept as given; no property here computes it from the base and
                ' the rate.
                Return GetDoubleAsString(GetField(fields.ValIcmsProd_infp, "ValIcmsProd_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValIcmsProd_infp")
            Else
                ValIcmsProd_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_St_infp() As String
        Get
            If IsColumnNull("St_infp") Then
                Return String.Empty
            Else
                ' This is a text column, so the string converter is used. The value is not
                ' parsed as a number on the way in or out.
                Return GetStringAsString(GetField(fields.St_infp, "St_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("St_infp")
            Else
                St_infp = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ClassFisc_infp() As String
        Get
            If IsColumnNull("ClassFisc_infp") Then
                Return String.Empty
            Else
                ' This is a text column. Leading zeros or other formatting in the text are
                ' passed to the string converter as given, with no numeric parsing here.
                Return GetStringAsString(GetField(fields.ClassFisc_infp, "ClassFisc_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ClassFisc_infp")
            Else
                ClassFisc_infp = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValOutras_infp() As String
        Get
            If IsColumnNull("ValOutras_infp") Then
                Return String.Empty
            Else
                ' Null reads as String.Empty here, as in every other column, so callers
                ' summing these values must treat empty as absent.
                Return GetDoubleAsString(GetField(fields.ValOutras_infp, "ValOutras_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValOutras_infp")
            Else
                ValOutras_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValIsenta_infp() As String
        Get
            If IsColumnNull("ValIsenta_infp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValIsenta_infp, "ValIsenta_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValIsenta_infp")
            Else
                ValIsenta_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_NCM_infp() As String
        Get
            If IsColumnNull("NCM_infp") Then
                Return String.Empty
            Else
                ' This is stored through the string converter, not a numeric one, so the code
                ' is handled as text.
                Return GetStringAsString(GetField(fields.NCM_infp, "NCM_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NCM_infp")
            Else
                NCM_infp = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ExTIPI_infp() As String
        Get
            If IsColumnNull("ExTIPI_infp") Then
                Return String.Empty
            Else
                ' Like every other column, an empty value here always means null; there is no
                ' way through this property to store an empty code.
                Return GetStringAsString(GetField(fields.ExTIPI_infp, "ExTIPI_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ExTIPI_infp")
            Else
                ExTIPI_infp = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_CFOP_infp() As String
        Get
            If IsColumnNull("CFOP_infp") Then
                Return String.Empty
            Else
                ' This is a text column. Assigning String.Empty clears it to null and does not
                ' keep a blank code.
                Return GetStringAsString(GetField(fields.CFOP_infp, "CFOP_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CFOP_infp")
            Else
                CFOP_infp = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_IVA_infp() As String
        Get
            If IsColumnNull("IVA_infp") Then
                Return String.Empty
            Else
                ' This value goes through the Double converter like the rates around it. Empty
                ' text nulls it rather than storing zero.
                Return GetDoubleAsString(GetField(fields.IVA_infp, "IVA_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IVA_infp")
            Else
                IVA_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_DebitaIPI_infp() As String
        Get
            If IsColumnNull("DebitaIPI_infp") Then
                Return String.Empty
            Else
                ' This is the one column read through the Boolean converter, so its text is
                ' that converter's rendering of a Boolean, not a number.
                Return GetBooleanAsString(GetField(fields.DebitaIPI_infp, "DebitaIPI_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DebitaIPI_infp")
            Else
                ' Any non-empty text goes to SetBooleanAsString. Text meant for the numeric
                ' columns is not accepted in its place, and no check is made in this setter.
                DebitaIPI_infp = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_PorcReducIPI_infp() As String
        Get
            If IsColumnNull("PorcReducIPI_infp") Then
                Return String.Empty
            Else
                ' Null and zero differ here as in the other rate columns: String.Empty gives
                ' null, and "0" gives zero.
                Return GetDoubleAsString(GetField(fields.PorcReducIPI_infp, "PorcReducIPI_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("PorcReducIPI_infp")
            Else
                PorcReducIPI_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValBaseIPI_infp() As String
        Get
            If IsColumnNull("ValBaseIPI_infp") Then
                Return String.Empty
            Else
                ' This base is independent of the rate and reduction columns; nothing here
                ' keeps them consistent.
                Return GetDoubleAsString(GetField(fields.ValBaseIPI_infp, "ValBaseIPI_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValBaseIPI_infp")
            Else
                ValBaseIPI_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValOutrasIPI_infp() As String
        Get
            If IsColumnNull("ValOutrasIPI_infp") Then
                Return String.Empty
            Else
                ' The other and exempt IPI amounts are separate columns. Clearing one leaves
                ' the other unchanged.
                Return GetDoubleAsString(GetField(fields.ValOutrasIPI_infp, "ValOutrasIPI_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValOutrasIPI_infp")
            Else
                ValOutrasIPI_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValIsentaIPI_infp() As String
        Get
            If IsColumnNull("ValIsentaIPI_infp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValIsentaIPI_infp, "ValIsentaIPI_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValIsentaIPI_infp")
            Else
                ValIsentaIPI_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValFrete_infp() As String
        Get
            If IsColumnNull("ValFrete_infp") Then
                Return String.Empty
            Else
                ' Freight is stored separately from its base, tax, other and exempt columns
                ' further down. None of them is updated when this one changes.
                Return GetDoubleAsString(GetField(fields.ValFrete_infp, "ValFrete_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValFrete_infp")
            Else
                ValFrete_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValSeguro_infp() As String
        Get
            If IsColumnNull("ValSeguro_infp") Then
                Return String.Empty
            Else
                ' Insurance, like freight, has its own base, tax, other and exempt columns
                ' that are set one by one.
                Return GetDoubleAsString(GetField(fields.ValSeguro_infp, "ValSeguro_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValSeguro_infp")
            Else
                ValSeguro_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValDespAcess_infp() As String
        Get
            If IsColumnNull("ValDespAcess_infp") Then
                Return String.Empty
            Else
                ' Extra costs, like freight and insurance, have separate base and tax columns
                ' below, each nulled and written on its own.
                Return GetDoubleAsString(GetField(fields.ValDespAcess_infp, "ValDespAcess_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValDespAcess_infp")
            Else
                ValDespAcess_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValDesconto_infp() As String
        Get
            If IsColumnNull("ValDesconto_infp") Then
                Return String.Empty
            Else
                ' A null discount reads as String.Empty, not "0". Pass "0" to store a zero
                ' discount.
                Return GetDoubleAsString(GetField(fields.ValDesconto_infp, "ValDesconto_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValDesconto_infp")
            Else
                ValDesconto_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValBaseICMSFrete_infp() As String
        Get
            If IsColumnNull("ValBaseICMSFrete_infp") Then
                Return String.Empty
            Else
                ' The freight base, tax, other and exempt columns are four separate nullable
                ' values. Clearing one does not clear the rest.
                Return GetDoubleAsString(GetField(fields.ValBaseICMSFrete_infp, "ValBaseICMSFrete_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValBaseICMSFrete_infp")
            Else
                ValBaseICMSFrete_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValICMSFrete_infp() As String
        Get
            If IsColumnNull("ValICMSFrete_infp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValICMSFrete_infp, "ValICMSFrete_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValICMSFrete_infp")
            Else
                ValICMSFrete_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValOutrasFrete_infp() As String
        Get
            If IsColumnNull("ValOutrasFrete_infp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValOutrasFrete_infp, "ValOutrasFrete_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValOutrasFrete_infp")
            Else
                ValOutrasFrete_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValIsentaFrete_infp() As String
        Get
            If IsColumnNull("ValIsentaFrete_infp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValIsentaFrete_infp, "ValIsentaFrete_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValIsentaFrete_infp")
            Else
                ValIsentaFrete_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValBaseICMSSeguro_infp() As String
        Get
            If IsColumnNull("ValBaseICMSSeguro_infp") Then
                Return String.Empty
            Else
                ' The four insurance columns here follow the same rule as the freight ones:
                ' each is nulled only through its own property.
                Return GetDoubleAsString(GetField(fields.ValBaseICMSSeguro_infp, "ValBaseICMSSeguro_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValBaseICMSSeguro_infp")
            Else
                ValBaseICMSSeguro_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValICMSSeguro_infp() As String
        Get
            If IsColumnNull("ValICMSSeguro_infp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValICMSSeguro_infp, "ValICMSSeguro_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValICMSSeguro_infp")
            Else
                ValICMSSeguro_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValOutrasSeguro_infp() As String
        Get
            If IsColumnNull("ValOutrasSeguro_infp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValOutrasSeguro_infp, "ValOutrasSeguro_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValOutrasSeguro_infp")
            Else
                ValOutrasSeguro_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValIsentaSeguro_infp() As String
        Get
            If IsColumnNull("ValIsentaSeguro_infp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValIsentaSeguro_infp, "ValIsentaSeguro_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValIsentaSeguro_infp")
            Else
                ValIsentaSeguro_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValBaseICMSDespAcess_infp() As String
        Get
            If IsColumnNull("ValBaseICMSDespAcess_infp") Then
                Return String.Empty
            Else
                ' This base and the tax column after it are nulled independently. Writing
                ' String.Empty to one leaves the other unchanged.
                Return GetDoubleAsString(GetField(fields.ValBaseICMSDespAcess_infp, "ValBaseICMSDespAcess_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValBaseICMSDespAcess_infp")
            Else
                ValBaseICMSDespAcess_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value or a default if the column is <see langword="null" />.
    ''' </summary>
    Public Overridable Property s_ValICMSDespAcess_infp() As String
        Get
            If IsColumnNull("ValICMSDespAcess_infp") Then
                Return String.Empty
            Else
                ' This is the last column in the class. As everywhere else, empty text or
                ' Nothing stores null, and any other text goes to the Double converter.
                Return GetDoubleAsString(GetField(fields.ValICMSDespAcess_infp, "ValICMSDespAcess_infp"))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValICMSDespAcess_infp")
            Else
                ValICMSDespAcess_infp = SetDoubleAsString(value)
            End If
        End Set
    End Property

#End Region

End Class
