' Exposes the entity's columns as String properties layered over the typed column properties and
' the row helpers inherited from SqlClientEntity. Each getter checks IsColumnNull first and
' returns String.Empty for a null column. Otherwise it fetches the value with GetField, passing
' both the fields entry and the column name, and formats it with the Get...AsString helper for
' that column's type. Each setter does the reverse: an empty string marks the column null, and any
' other text is parsed by the matching Set...AsString helper and assigned to the typed property
' named without the s_ prefix. Where and Aggregate hand out clause objects that are built on first
' use and kept for later calls.
Partial Public MustInherit Class _ApuracaoIRPJCSLL
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Schema Related Attributes"
    ''' <summary>
    ''' Periodo_aic is the only column here converted with the byte helpers, so its text form is
    ''' whatever GetByteAsString produces, and text written back must be accepted by
    ''' SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Periodo_aic() As String
        Get
            ' The null check runs before GetField, so a null column never reaches the byte
            ' conversion. Callers get String.Empty instead, which is the same value the setter
            ' treats as a request for null.
            If IsColumnNull("Periodo_aic") Then Return String.Empty
            Return CType(GetByteAsString(GetField(fields.Periodo_aic, "Periodo_aic")), String)
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, a Nothing string compares equal to String.Empty with the =
            ' operator, so assigning Nothing also takes the SetColumnNull branch instead of
            ' calling SetByteAsString.
            If String.Empty = Value Then
                SetColumnNull("Periodo_aic")
            Else
                ' The parsed value reaches the row only through the typed Periodo_aic property, so
                ' any change to that property's setter also changes what this string wrapper
                ' stores.
                Me.Periodo_aic = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property and every one through s_ValCSLLpagar_aic use the double helpers and share the
    ''' same shape; only the column name and the fields entry differ.
    ''' </summary>
    Public Overridable Property s_ValTotRecOperacional_aic() As String
        Get
            ' Round trip example: after s_ValTotRecOperacional_aic = "", the column is null and
            ' this getter returns "" rather than a formatted zero, so callers can tell an unset
            ' value from a stored 0.
            If IsColumnNull("ValTotRecOperacional_aic") Then Return String.Empty
            ' The null check above tests only the name string, while GetField also receives the
            ' fields entry. If the two ever named different columns, the check and the read would
            ' look at different data.
            Return CType(GetDoubleAsString(GetField(fields.ValTotRecOperacional_aic, "ValTotRecOperacional_aic")), String)
        End Get
        Set(ByVal Value As String)
            ' Empty string and null column are treated as the same state in both directions. Any
            ' text that is not empty, including whitespace, goes to SetDoubleAsString, and that
            ' helper decides what happens to text it cannot parse.
            If String.Empty = Value Then
                SetColumnNull("ValTotRecOperacional_aic")
            Else
                Me.ValTotRecOperacional_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValTotRecFinanceira_aic() As String
        Get
            If IsColumnNull("ValTotRecFinanceira_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValTotRecFinanceira_aic, "ValTotRecFinanceira_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTotRecFinanceira_aic")
            Else
                Me.ValTotRecFinanceira_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValTotOutrasReceitas_aic() As String
        Get
            If IsColumnNull("ValTotOutrasReceitas_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValTotOutrasReceitas_aic, "ValTotOutrasReceitas_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTotOutrasReceitas_aic")
            Else
                Me.ValTotOutrasReceitas_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValTotBaseIRPJ_aic() As String
        Get
            If IsColumnNull("ValTotBaseIRPJ_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValTotBaseIRPJ_aic, "ValTotBaseIRPJ_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTotBaseIRPJ_aic")
            Else
                Me.ValTotBaseIRPJ_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The rate column goes through the same double helpers as the amounts, so any scaling or
    ''' formatting of the rate is left to those helpers; this property only passes the value
    ''' through.
    ''' </summary>
    Public Overridable Property s_PorcAliqIRPJ_aic() As String
        Get
            If IsColumnNull("PorcAliqIRPJ_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.PorcAliqIRPJ_aic, "PorcAliqIRPJ_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcAliqIRPJ_aic")
            Else
                Me.PorcAliqIRPJ_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValIRPJ_aic() As String
        Get
            If IsColumnNull("ValIRPJ_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValIRPJ_aic, "ValIRPJ_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValIRPJ_aic")
            Else
                ' Writing a computed amount such as ValIRPJ_aic here does not recompute or check
                ' the related base, rate or total columns. Each property touches only its own
                ' column.
                Me.ValIRPJ_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcAliqAdicIRPJ_aic() As String
        Get
            If IsColumnNull("PorcAliqAdicIRPJ_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.PorcAliqAdicIRPJ_aic, "PorcAliqAdicIRPJ_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcAliqAdicIRPJ_aic")
            Else
                Me.PorcAliqAdicIRPJ_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValLimiteAdicIRPJ_aic() As String
        Get
            If IsColumnNull("ValLimiteAdicIRPJ_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValLimiteAdicIRPJ_aic, "ValLimiteAdicIRPJ_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValLimiteAdicIRPJ_aic")
            Else
                Me.ValLimiteAdicIRPJ_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValAdicIRPJ_aic() As String
        Get
            If IsColumnNull("ValAdicIRPJ_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValAdicIRPJ_aic, "ValAdicIRPJ_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValAdicIRPJ_aic")
            Else
                Me.ValAdicIRPJ_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' s_ValTotIRPJ_aic stores whatever text it is given. Nothing in this property keeps it
    ''' consistent with ValIRPJ_aic or ValAdicIRPJ_aic, so that consistency is left to the calling
    ''' code.
    ''' </summary>
    Public Overridable Property s_ValTotIRPJ_aic() As String
        Get
            If IsColumnNull("ValTotIRPJ_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValTotIRPJ_aic, "ValTotIRPJ_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTotIRPJ_aic")
            Else
                Me.ValTotIRPJ_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValIRRFretido_aic() As String
        Get
            If IsColumnNull("ValIRRFretido_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValIRRFretido_aic, "ValIRRFretido_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValIRRFretido_aic")
            Else
                Me.ValIRRFretido_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValIRPJpagar_aic() As String
        Get
            If IsColumnNull("ValIRPJpagar_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValIRPJpagar_aic, "ValIRPJpagar_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValIRPJpagar_aic")
            Else
                Me.ValIRPJpagar_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The CSLL properties that follow repeat the IRPJ pattern above: base, rate, value, retained
    ''' value and amount to pay, each a separate nullable double column with its own null handling.
    ''' </summary>
    Public Overridable Property s_ValTotBaseCSLL_aic() As String
        Get
            If IsColumnNull("ValTotBaseCSLL_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValTotBaseCSLL_aic, "ValTotBaseCSLL_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTotBaseCSLL_aic")
            Else
                Me.ValTotBaseCSLL_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcAliqCSLL_aic() As String
        Get
            If IsColumnNull("PorcAliqCSLL_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.PorcAliqCSLL_aic, "PorcAliqCSLL_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcAliqCSLL_aic")
            Else
                Me.PorcAliqCSLL_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValCSLL_aic() As String
        Get
            If IsColumnNull("ValCSLL_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValCSLL_aic, "ValCSLL_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValCSLL_aic")
            Else
                Me.ValCSLL_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValCSLLretida_aic() As String
        Get
            If IsColumnNull("ValCSLLretida_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValCSLLretida_aic, "ValCSLLretida_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValCSLLretida_aic")
            Else
                Me.ValCSLLretida_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValCSLLpagar_aic() As String
        Get
            If IsColumnNull("ValCSLLpagar_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValCSLLpagar_aic, "ValCSLLpagar_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValCSLLpagar_aic")
            Else
                Me.ValCSLLpagar_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' UsrCad_aic uses the string helpers. An empty string stored in the database reads back as
    ''' String.Empty, just like null, and cannot be written back as empty, because assigning "" sets
    ''' the column to null instead.
    ''' </summary>
    Public Overridable Property s_UsrCad_aic() As String
        Get
            If IsColumnNull("UsrCad_aic") Then Return String.Empty
            Return CType(GetStringAsString(GetField(fields.UsrCad_aic, "UsrCad_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrCad_aic")
            Else
                Me.UsrCad_aic = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DataCad_aic is the only date column here. Its text form, and the formats accepted on write,
    ''' come from GetDateTimeAsString and SetDateTimeAsString rather than from this property.
    ''' </summary>
    Public Overridable Property s_DataCad_aic() As String
        Get
            If IsColumnNull("DataCad_aic") Then Return String.Empty
            Return CType(GetDateTimeAsString(GetField(fields.DataCad_aic, "DataCad_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCad_aic")
            Else
                ' Date text is handed straight to SetDateTimeAsString with no checking beforehand,
                ' so an unparseable value is dealt with entirely by that helper.
                Me.DataCad_aic = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The two NumCimp columns use the integer helpers rather than the double ones. Text written
    ''' here, even text with a fractional part, is passed to SetIntegerAsString as it is.
    ''' </summary>
    Public Overridable Property s_NumCimpIRPJ_aic() As String
        Get
            If IsColumnNull("NumCimpIRPJ_aic") Then Return String.Empty
            Return CType(GetIntegerAsString(GetField(fields.NumCimpIRPJ_aic, "NumCimpIRPJ_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumCimpIRPJ_aic")
            Else
                Me.NumCimpIRPJ_aic = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCimpCSLL_aic() As String
        Get
            If IsColumnNull("NumCimpCSLL_aic") Then Return String.Empty
            Return CType(GetIntegerAsString(GetField(fields.NumCimpCSLL_aic, "NumCimpCSLL_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumCimpCSLL_aic")
            Else
                Me.NumCimpCSLL_aic = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValTotExclusao_aic goes back to the double helpers. The credit columns after it come in IRPJ
    ''' and CSLL pairs that share this same pattern.
    ''' </summary>
    Public Overridable Property s_ValTotExclusao_aic() As String
        Get
            If IsColumnNull("ValTotExclusao_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValTotExclusao_aic, "ValTotExclusao_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTotExclusao_aic")
            Else
                Me.ValTotExclusao_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValTotCreditoIRPJ_aic() As String
        Get
            If IsColumnNull("ValTotCreditoIRPJ_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValTotCreditoIRPJ_aic, "ValTotCreditoIRPJ_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTotCreditoIRPJ_aic")
            Else
                Me.ValTotCreditoIRPJ_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValTotCreditoCSLL_aic() As String
        Get
            If IsColumnNull("ValTotCreditoCSLL_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValTotCreditoCSLL_aic, "ValTotCreditoCSLL_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTotCreditoCSLL_aic")
            Else
                Me.ValTotCreditoCSLL_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Accumulated and per-period credit columns are independent here: setting one never updates
    ''' the other, so keeping a running total in step is left to calling code.
    ''' </summary>
    Public Overridable Property s_ValAcumuladoCreditoIRPJ_aic() As String
        Get
            If IsColumnNull("ValAcumuladoCreditoIRPJ_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValAcumuladoCreditoIRPJ_aic, "ValAcumuladoCreditoIRPJ_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValAcumuladoCreditoIRPJ_aic")
            Else
                Me.ValAcumuladoCreditoIRPJ_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValAcumuladoCreditoCSLL_aic() As String
        Get
            If IsColumnNull("ValAcumuladoCreditoCSLL_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValAcumuladoCreditoCSLL_aic, "ValAcumuladoCreditoCSLL_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValAcumuladoCreditoCSLL_aic")
            Else
                Me.ValAcumuladoCreditoCSLL_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValCreditoPeriodoIRPJ_aic() As String
        Get
            If IsColumnNull("ValCreditoPeriodoIRPJ_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValCreditoPeriodoIRPJ_aic, "ValCreditoPeriodoIRPJ_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValCreditoPeriodoIRPJ_aic")
            Else
                Me.ValCreditoPeriodoIRPJ_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValCreditoPeriodoCSLL_aic() As String
        Get
            If IsColumnNull("ValCreditoPeriodoCSLL_aic") Then Return String.Empty
            Return CType(GetDoubleAsString(GetField(fields.ValCreditoPeriodoCSLL_aic, "ValCreditoPeriodoCSLL_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValCreditoPeriodoCSLL_aic")
            Else
                Me.ValCreditoPeriodoCSLL_aic = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each Cap property from here to the end of the region is a text column using the string
    ''' helpers. As with UsrCad_aic, an empty value cannot be stored as text; it always becomes
    ''' null.
    ''' </summary>
    Public Overridable Property s_CapIRRFRetido_aic() As String
        Get
            If IsColumnNull("CapIRRFRetido_aic") Then Return String.Empty
            Return CType(GetStringAsString(GetField(fields.CapIRRFRetido_aic, "CapIRRFRetido_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapIRRFRetido_aic")
            Else
                Me.CapIRRFRetido_aic = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapIRPJTotal_aic() As String
        Get
            If IsColumnNull("CapIRPJTotal_aic") Then Return String.Empty
            Return CType(GetStringAsString(GetField(fields.CapIRPJTotal_aic, "CapIRPJTotal_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapIRPJTotal_aic")
            Else
                Me.CapIRPJTotal_aic = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapIRPJCredito_aic() As String
        Get
            If IsColumnNull("CapIRPJCredito_aic") Then Return String.Empty
            Return CType(GetStringAsString(GetField(fields.CapIRPJCredito_aic, "CapIRPJCredito_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapIRPJCredito_aic")
            Else
                Me.CapIRPJCredito_aic = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapCSLLRetida_aic() As String
        Get
            If IsColumnNull("CapCSLLRetida_aic") Then Return String.Empty
            Return CType(GetStringAsString(GetField(fields.CapCSLLRetida_aic, "CapCSLLRetida_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCSLLRetida_aic")
            Else
                Me.CapCSLLRetida_aic = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapCSLLTotal_aic() As String
        Get
            If IsColumnNull("CapCSLLTotal_aic") Then Return String.Empty
            Return CType(GetStringAsString(GetField(fields.CapCSLLTotal_aic, "CapCSLLTotal_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCSLLTotal_aic")
            Else
                Me.CapCSLLTotal_aic = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapCSLLCredito_aic() As String
        Get
            If IsColumnNull("CapCSLLCredito_aic") Then Return String.Empty
            Return CType(GetStringAsString(GetField(fields.CapCSLLCredito_aic, "CapCSLLCredito_aic")), String)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCSLLCredito_aic")
            Else
                Me.CapCSLLCredito_aic = SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

	''' <summary>
	''' Where is created on first access and cached in _whereClause, so every later access returns
	''' the same WhereClause instance rather than a new one.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' Passing Me binds the clause to this entity instance, not to the class as a
				' whole.
				_whereClause = New WhereClause(Me)
			End If
			' Because the instance is kept, anything set on it through one access of Where is
			' still there on later accesses.
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Aggregate follows the same build-on-first-use pattern as Where, with its own cached field.
	''' The two clause objects are created independently, and accessing one never creates the other.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' As with Where, the clause is built around this instance, and the same object is
				' returned from then on.
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

#Region "Fields Struct"
#End Region

End Class
