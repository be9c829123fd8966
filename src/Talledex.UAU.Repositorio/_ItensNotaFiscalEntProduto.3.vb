' Exposes the columns of one row of this entity as string properties, so a caller can read and
' write every value as text whatever its stored type. Each property maps values the same way in
' both directions: a null column reads as an empty string, and an empty string written in sets the
' column to null. Any other text is parsed by the matching SetXAsString helper (Double, String,
' Boolean or Integer) and assigned to the typed property of the same name without the s_ prefix.
' Reads test IsColumnNull before calling GetField, so the GetXAsString formatters only receive
' non-null values.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits SqlClientEntity

#Region "Default Methods"
    ''' <summary>
    ''' Text view of the Double column ValIsenta_infep. Because null reads as "" and "" writes back
    ''' as null, reading the value and writing the same string back leaves a null column null.
    ''' </summary>
    Public Overridable Property s_ValIsenta_infep() As String
        Get
            ' Testing for null first is what makes the getter return an empty string for a null
            ' column. Calling GetField unconditionally would pass a database null to the Double
            ' formatter.
            If Me.IsColumnNull("ValIsenta_infep") Then
                Return String.Empty
            Else
                ' GetField receives both the field entry from Me.fields and the literal column
                ' name. The two must name the same column, and they do in every property of this
                ' class.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValIsenta_infep, "ValIsenta_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, the = operator on strings treats Nothing as equal to String.Empty,
            ' so assigning Nothing also clears the column. A string of spaces is not empty, so it
            ' goes to the parser instead.
            If String.Empty = Value Then
                Me.SetColumnNull("ValIsenta_infep")
            Else
                ' Non-empty text is parsed by SetDoubleAsString and stored through the typed
                ' ValIsenta_infep property, so the write passes through whatever that property
                ' does rather than touching the column directly.
                Me.ValIsenta_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NCM_infep is a text column, so both directions use the String helpers. An empty string
    ''' written here is never stored as text; it always becomes null.
    ''' </summary>
    Public Overridable Property s_NCM_infep() As String
        Get
            If Me.IsColumnNull("NCM_infep") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NCM_infep, "NCM_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NCM_infep")
            Else
                Me.NCM_infep = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CFOP_infep uses the same String pair. For example, setting s_CFOP_infep to "" calls
    ''' SetColumnNull, and a later read then returns "" through the IsColumnNull branch.
    ''' </summary>
    Public Overridable Property s_CFOP_infep() As String
        Get
            If Me.IsColumnNull("CFOP_infep") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CFOP_infep, "CFOP_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CFOP_infep")
            Else
                Me.CFOP_infep = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreditaIPI_infep is the only Boolean column in this class, converted by GetBooleanAsString
    ''' and SetBooleanAsString. Which spellings count as true or false is decided by those helpers,
    ''' not by this property.
    ''' </summary>
    Public Overridable Property s_CreditaIPI_infep() As String
        Get
            If Me.IsColumnNull("CreditaIPI_infep") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.CreditaIPI_infep, "CreditaIPI_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CreditaIPI_infep")
            Else
                Me.CreditaIPI_infep = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PorcReducIPI_infep is a Double. This property applies no range check, so any value
    ''' SetDoubleAsString accepts is stored as given.
    ''' </summary>
    Public Overridable Property s_PorcReducIPI_infep() As String
        Get
            If Me.IsColumnNull("PorcReducIPI_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcReducIPI_infep, "PorcReducIPI_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcReducIPI_infep")
            Else
                Me.PorcReducIPI_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValBaseIPI_infep is a Double, and here zero and null stay distinct. Writing "0" is not
    ''' empty, so it is parsed and stored as zero, while a null column reads as "" rather than "0".
    ''' </summary>
    Public Overridable Property s_ValBaseIPI_infep() As String
        Get
            If Me.IsColumnNull("ValBaseIPI_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValBaseIPI_infep, "ValBaseIPI_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValBaseIPI_infep")
            Else
                Me.ValBaseIPI_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValOutrasIPI_infep follows the Double pattern. The column name appears three times in the
    ''' property, in the null test, the GetField call and SetColumnNull, and a rename must change
    ''' all three together.
    ''' </summary>
    Public Overridable Property s_ValOutrasIPI_infep() As String
        Get
            If Me.IsColumnNull("ValOutrasIPI_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValOutrasIPI_infep, "ValOutrasIPI_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValOutrasIPI_infep")
            Else
                Me.ValOutrasIPI_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValIsentaIPI_infep is a Double with the same null-to-empty mapping. No value of this
    ''' property depends on any other column.
    ''' </summary>
    Public Overridable Property s_ValIsentaIPI_infep() As String
        Get
            If Me.IsColumnNull("ValIsentaIPI_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValIsentaIPI_infep, "ValIsentaIPI_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValIsentaIPI_infep")
            Else
                Me.ValIsentaIPI_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValFrete_infep is a Double. The getter returns whatever text GetDoubleAsString produces, so
    ''' the decimal format seen by callers comes from that helper.
    ''' </summary>
    Public Overridable Property s_ValFrete_infep() As String
        Get
            If Me.IsColumnNull("ValFrete_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValFrete_infep, "ValFrete_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValFrete_infep")
            Else
                Me.ValFrete_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValSeguro_infep is a Double. A value that SetDoubleAsString cannot parse is handled inside
    ''' that helper, because this setter adds no error handling of its own.
    ''' </summary>
    Public Overridable Property s_ValSeguro_infep() As String
        Get
            If Me.IsColumnNull("ValSeguro_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValSeguro_infep, "ValSeguro_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValSeguro_infep")
            Else
                Me.ValSeguro_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValDespAcess_infep is a Double and follows the same pattern. The property is Overridable, so
    ''' a derived class may change how this text view reads or writes.
    ''' </summary>
    Public Overridable Property s_ValDespAcess_infep() As String
        Get
            If Me.IsColumnNull("ValDespAcess_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValDespAcess_infep, "ValDespAcess_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValDespAcess_infep")
            Else
                Me.ValDespAcess_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValDesconto_infep is a Double. The sign of the value is not checked here, so the text is
    ''' stored exactly as SetDoubleAsString parses it.
    ''' </summary>
    Public Overridable Property s_ValDesconto_infep() As String
        Get
            If Me.IsColumnNull("ValDesconto_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValDesconto_infep, "ValDesconto_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValDesconto_infep")
            Else
                Me.ValDesconto_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValBaseICMSFrete_infep is a Double. It has its own column, separate from ValFrete_infep, so
    ''' setting one never changes the other through these properties.
    ''' </summary>
    Public Overridable Property s_ValBaseICMSFrete_infep() As String
        Get
            If Me.IsColumnNull("ValBaseICMSFrete_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValBaseICMSFrete_infep, "ValBaseICMSFrete_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValBaseICMSFrete_infep")
            Else
                Me.ValBaseICMSFrete_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValICMSFrete_infep is a Double. It is not computed from the base column above; callers must
    ''' set each column themselves.
    ''' </summary>
    Public Overridable Property s_ValICMSFrete_infep() As String
        Get
            If Me.IsColumnNull("ValICMSFrete_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValICMSFrete_infep, "ValICMSFrete_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValICMSFrete_infep")
            Else
                Me.ValICMSFrete_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValOutrasFrete_infep is a Double, read and written through GetDoubleAsString and
    ''' SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValOutrasFrete_infep() As String
        Get
            If Me.IsColumnNull("ValOutrasFrete_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValOutrasFrete_infep, "ValOutrasFrete_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValOutrasFrete_infep")
            Else
                Me.ValOutrasFrete_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValIsentaFrete_infep is a Double. Setting "" here clears only this column and leaves the
    ''' other freight columns unchanged.
    ''' </summary>
    Public Overridable Property s_ValIsentaFrete_infep() As String
        Get
            If Me.IsColumnNull("ValIsentaFrete_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValIsentaFrete_infep, "ValIsentaFrete_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValIsentaFrete_infep")
            Else
                Me.ValIsentaFrete_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValBaseICMSSeguro_infep is a Double, and it is independent of ValSeguro_infep.
    ''' </summary>
    Public Overridable Property s_ValBaseICMSSeguro_infep() As String
        Get
            If Me.IsColumnNull("ValBaseICMSSeguro_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValBaseICMSSeguro_infep, "ValBaseICMSSeguro_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValBaseICMSSeguro_infep")
            Else
                Me.ValBaseICMSSeguro_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValICMSSeguro_infep is a Double and follows the shared null/empty mapping.
    ''' </summary>
    Public Overridable Property s_ValICMSSeguro_infep() As String
        Get
            If Me.IsColumnNull("ValICMSSeguro_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValICMSSeguro_infep, "ValICMSSeguro_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValICMSSeguro_infep")
            Else
                Me.ValICMSSeguro_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValOutrasSeguro_infep is a Double, converted with the Double helper pair.
    ''' </summary>
    Public Overridable Property s_ValOutrasSeguro_infep() As String
        Get
            If Me.IsColumnNull("ValOutrasSeguro_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValOutrasSeguro_infep, "ValOutrasSeguro_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValOutrasSeguro_infep")
            Else
                Me.ValOutrasSeguro_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValIsentaSeguro_infep is a Double. A null column reads as "", never as a formatted zero.
    ''' </summary>
    Public Overridable Property s_ValIsentaSeguro_infep() As String
        Get
            If Me.IsColumnNull("ValIsentaSeguro_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValIsentaSeguro_infep, "ValIsentaSeguro_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValIsentaSeguro_infep")
            Else
                Me.ValIsentaSeguro_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValBaseICMSDespAcess_infep is a Double, separate from ValDespAcess_infep, and this class
    ''' keeps no link between the two.
    ''' </summary>
    Public Overridable Property s_ValBaseICMSDespAcess_infep() As String
        Get
            If Me.IsColumnNull("ValBaseICMSDespAcess_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValBaseICMSDespAcess_infep, "ValBaseICMSDespAcess_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValBaseICMSDespAcess_infep")
            Else
                Me.ValBaseICMSDespAcess_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValICMSDespAcess_infep is a Double, stored through the typed property of the same name.
    ''' </summary>
    Public Overridable Property s_ValICMSDespAcess_infep() As String
        Get
            If Me.IsColumnNull("ValICMSDespAcess_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValICMSDespAcess_infep, "ValICMSDespAcess_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValICMSDespAcess_infep")
            Else
                Me.ValICMSDespAcess_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValOutrasDespAcess_infep is a Double and follows the same pattern as the other columns.
    ''' </summary>
    Public Overridable Property s_ValOutrasDespAcess_infep() As String
        Get
            If Me.IsColumnNull("ValOutrasDespAcess_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValOutrasDespAcess_infep, "ValOutrasDespAcess_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValOutrasDespAcess_infep")
            Else
                Me.ValOutrasDespAcess_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValIsentaDespAcess_infep is a Double. Assigning Nothing clears it just as "" does.
    ''' </summary>
    Public Overridable Property s_ValIsentaDespAcess_infep() As String
        Get
            If Me.IsColumnNull("ValIsentaDespAcess_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValIsentaDespAcess_infep, "ValIsentaDespAcess_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValIsentaDespAcess_infep")
            Else
                Me.ValIsentaDespAcess_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValBaseICMSSub_infep is a Double and forms a group with the next two properties, though
    ''' nothing here enforces any relation among them.
    ''' </summary>
    Public Overridable Property s_ValBaseICMSSub_infep() As String
        Get
            If Me.IsColumnNull("ValBaseICMSSub_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValBaseICMSSub_infep, "ValBaseICMSSub_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValBaseICMSSub_infep")
            Else
                Me.ValBaseICMSSub_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValICMSSub_infep is a Double and is stored as given, not derived from ValBaseICMSSub_infep
    ''' and PorcICMSSub_infep.
    ''' </summary>
    Public Overridable Property s_ValICMSSub_infep() As String
        Get
            If Me.IsColumnNull("ValICMSSub_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValICMSSub_infep, "ValICMSSub_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValICMSSub_infep")
            Else
                Me.ValICMSSub_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PorcICMSSub_infep is a Double. As with PorcReducIPI_infep, no bounds are checked before
    ''' storing.
    ''' </summary>
    Public Overridable Property s_PorcICMSSub_infep() As String
        Get
            If Me.IsColumnNull("PorcICMSSub_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcICMSSub_infep, "PorcICMSSub_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcICMSSub_infep")
            Else
                Me.PorcICMSSub_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tipo_infep is a text column using the String helpers. The set of allowed values is not
    ''' checked in this property.
    ''' </summary>
    Public Overridable Property s_Tipo_infep() As String
        Get
            If Me.IsColumnNull("Tipo_infep") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Tipo_infep, "Tipo_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Tipo_infep")
            Else
                Me.Tipo_infep = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumSTPis_infep is an Integer column converted by GetIntegerAsString and SetIntegerAsString.
    ''' Text such as "1.5" is passed to SetIntegerAsString, and the result depends on that helper.
    ''' </summary>
    Public Overridable Property s_NumSTPis_infep() As String
        Get
            If Me.IsColumnNull("NumSTPis_infep") Then
                Return String.Empty
            Else
                ' This getter uses the Integer formatter, while s_STPis_infep below uses the
                ' String formatter. The two are separate columns with different types.
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumSTPis_infep, "NumSTPis_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumSTPis_infep")
            Else
                Me.NumSTPis_infep = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumSTCofins_infep is an Integer column, mirroring NumSTPis_infep, and it is independent of
    ''' the text column STCofins_infep.
    ''' </summary>
    Public Overridable Property s_NumSTCofins_infep() As String
        Get
            If Me.IsColumnNull("NumSTCofins_infep") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumSTCofins_infep, "NumSTCofins_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumSTCofins_infep")
            Else
                Me.NumSTCofins_infep = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValBasePisCredito_infep is a Double and begins a group of three Pis columns, each set
    ''' separately.
    ''' </summary>
    Public Overridable Property s_ValBasePisCredito_infep() As String
        Get
            If Me.IsColumnNull("ValBasePisCredito_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValBasePisCredito_infep, "ValBasePisCredito_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValBasePisCredito_infep")
            Else
                Me.ValBasePisCredito_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PorcPisCredito_infep is a Double. It is stored as parsed and is not applied to the base
    ''' column here.
    ''' </summary>
    Public Overridable Property s_PorcPisCredito_infep() As String
        Get
            If Me.IsColumnNull("PorcPisCredito_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcPisCredito_infep, "PorcPisCredito_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcPisCredito_infep")
            Else
                Me.PorcPisCredito_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValPisCredito_infep is a Double. Nothing in this class recomputes it when the base or the
    ''' rate changes.
    ''' </summary>
    Public Overridable Property s_ValPisCredito_infep() As String
        Get
            If Me.IsColumnNull("ValPisCredito_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValPisCredito_infep, "ValPisCredito_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValPisCredito_infep")
            Else
                Me.ValPisCredito_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValBaseCofinsCredito_infep is a Double and begins the Cofins group, which is parallel to the
    ''' Pis group above.
    ''' </summary>
    Public Overridable Property s_ValBaseCofinsCredito_infep() As String
        Get
            If Me.IsColumnNull("ValBaseCofinsCredito_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValBaseCofinsCredito_infep, "ValBaseCofinsCredito_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValBaseCofinsCredito_infep")
            Else
                Me.ValBaseCofinsCredito_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PorcCofinsCredito_infep is a Double and follows the same unchecked parse-and-store path.
    ''' </summary>
    Public Overridable Property s_PorcCofinsCredito_infep() As String
        Get
            If Me.IsColumnNull("PorcCofinsCredito_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcCofinsCredito_infep, "PorcCofinsCredito_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcCofinsCredito_infep")
            Else
                Me.PorcCofinsCredito_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValCofinsCredito_infep is a Double and is independent of its base and rate columns.
    ''' </summary>
    Public Overridable Property s_ValCofinsCredito_infep() As String
        Get
            If Me.IsColumnNull("ValCofinsCredito_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValCofinsCredito_infep, "ValCofinsCredito_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValCofinsCredito_infep")
            Else
                Me.ValCofinsCredito_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NaturezaCredito_infep is a text column using the String helpers, so an empty input clears it
    ''' rather than storing an empty string.
    ''' </summary>
    Public Overridable Property s_NaturezaCredito_infep() As String
        Get
            If Me.IsColumnNull("NaturezaCredito_infep") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NaturezaCredito_infep, "NaturezaCredito_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NaturezaCredito_infep")
            Else
                Me.NaturezaCredito_infep = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' STPis_infep is the text counterpart to the Integer column NumSTPis_infep. Writing to one of
    ''' these properties leaves the other column untouched.
    ''' </summary>
    Public Overridable Property s_STPis_infep() As String
        Get
            If Me.IsColumnNull("STPis_infep") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.STPis_infep, "STPis_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("STPis_infep")
            Else
                Me.STPis_infep = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' STCofins_infep is a text column, separate from NumSTCofins_infep, and it follows the same
    ''' null/empty rule as every property in this class.
    ''' </summary>
    Public Overridable Property s_STCofins_infep() As String
        Get
            If Me.IsColumnNull("STCofins_infep") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.STCofins_infep, "STCofins_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("STCofins_infep")
            Else
                Me.STCofins_infep = SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

End Class
