' Gives derived entity classes typed read and write access to the _PDEmp columns of a
' SqlClientEntity row. Each typed property pairs an entry of the inherited fields object with its
' column name through GetField and hands the result to a matching Get or Set helper for Integer,
' Byte, String or Date. The s_ properties form a second, text-only layer: they report a null
' column as an empty string, turn an empty or Nothing string into a null column, and otherwise
' convert the text and store it through the typed property of the same column. Because the class
' is MustInherit and every property is Overridable, instances come from subclasses, which may
' replace any accessor.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ProvDescEmp
    Inherits SqlClientEntity

#Region "Propriedades Adicionadas"

#End Region

#Region " Methods "

    ''' <summary>
    ''' Integer-typed accessor with no IsColumnNull check of its own, so what a null column reads as
    ''' is decided by GetInteger; the s_ properties further down are the ones that keep null apart
    ''' from a value.
    ''' </summary>
    Public Overridable Property NumProcIRRF_PDEmp() As Integer
        Get
            ' Both GetField arguments name the same column, once as the entry in fields and once
            ' as a string literal, so renaming a column means changing both here and in the
            ' setter.
            Return GetInteger(GetField(Me.fields.NumProcIRRF_PDEmp, "NumProcIRRF_PDEmp"))
        End Get
        Set(ByVal Value As Integer)
            ' The setter repeats the getter's GetField pairing, which is what keeps reads and
            ' writes of this property on one column.
            SetInteger(GetField(Me.fields.NumProcIRRF_PDEmp, "NumProcIRRF_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Follows the NumProcIRRF_PDEmp pattern exactly; only the fields entry and the column name
    ''' differ.
    ''' </summary>
    Public Overridable Property NumProcFGTS_PDEmp() As Integer
        Get
            Return GetInteger(GetField(Me.fields.NumProcFGTS_PDEmp, "NumProcFGTS_PDEmp"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(Me.fields.NumProcFGTS_PDEmp, "NumProcFGTS_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Byte type limits values to 0 through 255, so a value such as 300 never reaches SetByte
    ''' because the conversion to Byte rejects it. This column has no text counterpart among the s_
    ''' properties.
    ''' </summary>
    Public Overridable Property VerbaIrrfPlr_PDEmp() As Byte
        Get
            Return GetByte(GetField(Me.fields.VerbaIrrfPlr_PDEmp, "VerbaIrrfPlr_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(Me.fields.VerbaIrrfPlr_PDEmp, "VerbaIrrfPlr_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A plain String column: an empty string is passed to SetString as it is and does not null the
    ''' column, unlike the s_ properties.
    ''' </summary>
    Public Overridable Property DiasHoras_PDEmp() As String
        Get
            Return GetString(GetField(Me.fields.DiasHoras_PDEmp, "DiasHoras_PDEmp"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(Me.fields.DiasHoras_PDEmp, "DiasHoras_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The three CodInc properties share one shape, string in and string out with no null mapping,
    ''' each bound to its own column.
    ''' </summary>
    Public Overridable Property CodIncINSS_PDEmp() As String
        Get
            Return GetString(GetField(Me.fields.CodIncINSS_PDEmp, "CodIncINSS_PDEmp"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(Me.fields.CodIncINSS_PDEmp, "CodIncINSS_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CodIncIRRF_PDEmp() As String
        Get
            Return GetString(GetField(Me.fields.CodIncIRRF_PDEmp, "CodIncIRRF_PDEmp"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(Me.fields.CodIncIRRF_PDEmp, "CodIncIRRF_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CodIncFGTS_PDEmp() As String
        Get
            Return GetString(GetField(Me.fields.CodIncFGTS_PDEmp, "CodIncFGTS_PDEmp"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(Me.fields.CodIncFGTS_PDEmp, "CodIncFGTS_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-valued like VerbaIrrfPlr_PDEmp, and exposed only in typed form.
    ''' </summary>
    Public Overridable Property ExtensaoDecisao_PDEmp() As Byte
        Get
            Return GetByte(GetField(Me.fields.ExtensaoDecisao_PDEmp, "ExtensaoDecisao_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(Me.fields.ExtensaoDecisao_PDEmp, "ExtensaoDecisao_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' VB's Date is System.DateTime, hence GetDateTime and SetDateTime; with no null check here, an
    ''' unset date reads as whatever GetDateTime yields for a null column.
    ''' </summary>
    Public Overridable Property InicioValidade_PDEmp() As Date
        Get
            Return GetDateTime(GetField(Me.fields.InicioValidade_PDEmp, "InicioValidade_PDEmp"))
        End Get
        Set(ByVal Value As Date)
            SetDateTime(GetField(Me.fields.InicioValidade_PDEmp, "InicioValidade_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of InicioValidade_PDEmp; nothing in this class compares the two dates,
    ''' so their order is not enforced here.
    ''' </summary>
    Public Overridable Property TerminoValidade_PDEmp() As Date
        Get
            Return GetDateTime(GetField(Me.fields.TerminoValidade_PDEmp, "TerminoValidade_PDEmp"))
        End Get
        Set(ByVal Value As Date)
            SetDateTime(GetField(Me.fields.TerminoValidade_PDEmp, "TerminoValidade_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The three DiasTrabDesc properties are separate Byte columns read and written the same way,
    ''' each limited to 0 through 255 by its type.
    ''' </summary>
    Public Overridable Property DiasTrabDescFolha_PDEmp() As Byte
        Get
            Return GetByte(GetField(Me.fields.DiasTrabDescFolha_PDEmp, "DiasTrabDescFolha_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(Me.fields.DiasTrabDescFolha_PDEmp, "DiasTrabDescFolha_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property DiasTrabDescAdiant_PDEmp() As Byte
        Get
            Return GetByte(GetField(Me.fields.DiasTrabDescAdiant_PDEmp, "DiasTrabDescAdiant_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(Me.fields.DiasTrabDescAdiant_PDEmp, "DiasTrabDescAdiant_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property DiasTrabDescRescisao_PDEmp() As Byte
        Get
            Return GetByte(GetField(Me.fields.DiasTrabDescRescisao_PDEmp, "DiasTrabDescRescisao_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(Me.fields.DiasTrabDescRescisao_PDEmp, "DiasTrabDescRescisao_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CapEstorno_PDEmp() As String
        Get
            Return GetString(GetField(Me.fields.CapEstorno_PDEmp, "CapEstorno_PDEmp"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(Me.fields.CapEstorno_PDEmp, "CapEstorno_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Free-form text columns such as this one use GetString and SetString directly, so this class
    ''' applies no length or content check to them.
    ''' </summary>
    Public Overridable Property Observacao_PDEmp() As String
        Get
            Return GetString(GetField(Me.fields.Observacao_PDEmp, "Observacao_PDEmp"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(Me.fields.Observacao_PDEmp, "Observacao_PDEmp"), Value)
        End Set
    End Property


    Public Overridable Property Natureza_PDEmp() As String
        Get
            Return GetString(GetField(Me.fields.Natureza_PDEmp, "Natureza_PDEmp"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(Me.fields.Natureza_PDEmp, "Natureza_PDEmp"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Alocacao_PDEmp and AlocacaoDiasTrabDesc_PDEmp are separate Byte columns; setting one leaves
    ''' the other untouched.
    ''' </summary>
    Public Overridable Property Alocacao_PDEmp() As Byte
        Get
            Return GetByte(GetField(Me.fields.Alocacao_PDEmp, "Alocacao_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(Me.fields.Alocacao_PDEmp, "Alocacao_PDEmp"), Value)
        End Set
    End Property


    Public Overridable Property AlocacaoDiasTrabDesc_PDEmp() As Byte
        Get
            Return GetByte(GetField(Me.fields.AlocacaoDiasTrabDesc_PDEmp, "AlocacaoDiasTrabDesc_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(Me.fields.AlocacaoDiasTrabDesc_PDEmp, "AlocacaoDiasTrabDesc_PDEmp"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The last typed accessor; everything after it is the text-based s_ layer over other columns.
    ''' </summary>
    Public Overridable Property IncImp_PDEmp() As Integer
        Get
            Return GetInteger(GetField(Me.fields.IncImp_PDEmp, "IncImp_PDEmp"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(Me.fields.IncImp_PDEmp, "IncImp_PDEmp"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Text face of the CodProvDesc_PDEmp column: an empty string stands for database null both
    ''' when reading and when writing.
    ''' </summary>
    Public Overridable Property s_CodProvDesc_PDEmp() As String
        Get
            ' The null test uses only the column name and runs before GetField, so
            ' GetShortAsString is never asked to read a null value.
            If IsColumnNull("CodProvDesc_PDEmp") Then
                Return String.Empty
            Else
                ' A non-null value is read as a Short and returned as text by GetShortAsString.
                Return GetShortAsString(GetField(Me.fields.CodProvDesc_PDEmp, "CodProvDesc_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator treats Nothing as equal to String.Empty, so assigning Nothing nulls
            ' the column just as an empty string does.
            If String.Empty = Value Then
                SetColumnNull("CodProvDesc_PDEmp")
            Else
                ' Any other text is converted by SetShortAsString and assigned through the typed
                ' CodProvDesc_PDEmp property, so the write passes through that property's setter
                ' rather than a helper call made here.
                CodProvDesc_PDEmp = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Round trip example: setting "" calls SetColumnNull("CodEmp_PDEmp"); the next read sees
    ''' IsColumnNull true and returns "", so a null survives being read and written back unchanged.
    ''' </summary>
    Public Overridable Property s_CodEmp_PDEmp() As String
        Get
            If IsColumnNull("CodEmp_PDEmp") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(Me.fields.CodEmp_PDEmp, "CodEmp_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodEmp_PDEmp")
            Else
                CodEmp_PDEmp = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column, yet it still goes through the AsString helpers so that it shares the
    ''' null-to-empty rule of the numeric s_ properties.
    ''' </summary>
    Public Overridable Property s_Descricao_PDEmp() As String
        Get
            If IsColumnNull("Descricao_PDEmp") Then
                Return String.Empty
            Else
                ' The null check comes first here too, so GetStringAsString is only reached for a
                ' column holding a value.
                Return GetStringAsString(GetField(Me.fields.Descricao_PDEmp, "Descricao_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Descricao_PDEmp")
            Else
                ' Since an empty string is turned into null before this line, s_Descricao_PDEmp
                ' can never store an empty string in the column, only null or non-empty text.
                Descricao_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_PDEmp() As String
        Get
            If IsColumnNull("Tipo_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.Tipo_PDEmp, "Tipo_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Tipo_PDEmp")
            Else
                Tipo_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Worked case: setting "3" skips the null branch, SetByteAsString converts the text, and the
    ''' result is assigned to TipoCalculo_PDEmp; reading back goes through GetByteAsString.
    ''' </summary>
    Public Overridable Property s_TipoCalculo_PDEmp() As String
        Get
            If IsColumnNull("TipoCalculo_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.TipoCalculo_PDEmp, "TipoCalculo_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoCalculo_PDEmp")
            Else
                ' Whitespace such as " " is not String.Empty, so it takes this branch and reaches
                ' SetByteAsString instead of nulling the column.
                TipoCalculo_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' QtdeValor_PDEmp is handled with the String helpers, not a numeric pair, so the stored text
    ''' is whatever SetStringAsString returns for it.
    ''' </summary>
    Public Overridable Property s_QtdeValor_PDEmp() As String
        Get
            If IsColumnNull("QtdeValor_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.QtdeValor_PDEmp, "QtdeValor_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdeValor_PDEmp")
            Else
                QtdeValor_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed: reads use GetDoubleAsString, and any conversion of the text to a number
    ''' happens inside SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_Porcentual_PDEmp() As String
        Get
            If IsColumnNull("Porcentual_PDEmp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.Porcentual_PDEmp, "Porcentual_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Porcentual_PDEmp")
            Else
                ' For "12.5" the text goes to SetDoubleAsString and its result to
                ' Porcentual_PDEmp; how that text is parsed is decided by SetDoubleAsString, not
                ' here.
                Porcentual_PDEmp = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Byte-as-text shape as s_TipoCalculo_PDEmp, bound to BaseCalculo_PDEmp.
    ''' </summary>
    Public Overridable Property s_BaseCalculo_PDEmp() As String
        Get
            If IsColumnNull("BaseCalculo_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.BaseCalculo_PDEmp, "BaseCalculo_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("BaseCalculo_PDEmp")
            Else
                BaseCalculo_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' HoraExtraDSR_PDEmp uses the String helpers while its neighbour PorcDSR_PDEmp uses the Double
    ''' helpers, so the two take their text through different conversions.
    ''' </summary>
    Public Overridable Property s_HoraExtraDSR_PDEmp() As String
        Get
            If IsColumnNull("HoraExtraDSR_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.HoraExtraDSR_PDEmp, "HoraExtraDSR_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("HoraExtraDSR_PDEmp")
            Else
                HoraExtraDSR_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcDSR_PDEmp() As String
        Get
            If IsColumnNull("PorcDSR_PDEmp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.PorcDSR_PDEmp, "PorcDSR_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcDSR_PDEmp")
            Else
                PorcDSR_PDEmp = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' From here the Byte-as-text pattern repeats for most remaining columns; each getter and
    ''' setter names its column as a string in IsColumnNull, GetField and SetColumnNull, and those
    ''' names must agree.
    ''' </summary>
    Public Overridable Property s_RAIS_PDEmp() As String
        Get
            If IsColumnNull("RAIS_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.RAIS_PDEmp, "RAIS_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("RAIS_PDEmp")
            Else
                RAIS_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CategDirf_PDEmp() As String
        Get
            If IsColumnNull("CategDirf_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.CategDirf_PDEmp, "CategDirf_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CategDirf_PDEmp")
            Else
                CategDirf_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading and writing the same s_ property is symmetric only for the null case; for other
    ''' values, what comes back is whatever GetByteAsString makes of what SetByteAsString stored.
    ''' </summary>
    Public Overridable Property s_Rescisao_PDEmp() As String
        Get
            If IsColumnNull("Rescisao_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.Rescisao_PDEmp, "Rescisao_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Rescisao_PDEmp")
            Else
                Rescisao_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Irrf_PDEmp, Inss_PDEmp and Fgts_PDEmp use the String helpers, unlike the Byte-based columns
    ''' around them.
    ''' </summary>
    Public Overridable Property s_Irrf_PDEmp() As String
        Get
            If IsColumnNull("Irrf_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.Irrf_PDEmp, "Irrf_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Irrf_PDEmp")
            Else
                Irrf_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Inss_PDEmp() As String
        Get
            If IsColumnNull("Inss_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.Inss_PDEmp, "Inss_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Inss_PDEmp")
            Else
                Inss_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Fgts_PDEmp() As String
        Get
            If IsColumnNull("Fgts_PDEmp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.Fgts_PDEmp, "Fgts_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Fgts_PDEmp")
            Else
                Fgts_PDEmp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-as-text again; the getter tells a null column from a non-null one only through
    ''' IsColumnNull, never by inspecting the text it returns.
    ''' </summary>
    Public Overridable Property s_DecTerceiro_PDEmp() As String
        Get
            If IsColumnNull("DecTerceiro_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.DecTerceiro_PDEmp, "DecTerceiro_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DecTerceiro_PDEmp")
            Else
                DecTerceiro_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ferias_PDEmp() As String
        Get
            If IsColumnNull("Ferias_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.Ferias_PDEmp, "Ferias_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Ferias_PDEmp")
            Else
                Ferias_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nulling happens through SetColumnNull by name, so PensaoAl_PDEmp itself is not assigned in
    ''' that branch.
    ''' </summary>
    Public Overridable Property s_PensaoAl_PDEmp() As String
        Get
            If IsColumnNull("PensaoAl_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.PensaoAl_PDEmp, "PensaoAl_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PensaoAl_PDEmp")
            Else
                PensaoAl_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContSindical_PDEmp() As String
        Get
            If IsColumnNull("ContSindical_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.ContSindical_PDEmp, "ContSindical_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ContSindical_PDEmp")
            Else
                ContSindical_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BaseAdtoQuinz_PDEmp() As String
        Get
            If IsColumnNull("BaseAdtoQuinz_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.BaseAdtoQuinz_PDEmp, "BaseAdtoQuinz_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("BaseAdtoQuinz_PDEmp")
            Else
                BaseAdtoQuinz_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string that SetByteAsString cannot turn into a Byte is not caught in this setter; whatever
    ''' that helper does with it applies here.
    ''' </summary>
    Public Overridable Property s_AtInat_PDEmp() As String
        Get
            If IsColumnNull("AtInat_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.AtInat_PDEmp, "AtInat_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AtInat_PDEmp")
            Else
                AtInat_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text counterpart of VerbaIrrf_PDEmp; the similarly named VerbaIrrfPlr_PDEmp is a different
    ''' column, exposed only through its typed Byte property.
    ''' </summary>
    Public Overridable Property s_VerbaIrrf_PDEmp() As String
        Get
            If IsColumnNull("VerbaIrrf_PDEmp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.VerbaIrrf_PDEmp, "VerbaIrrf_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VerbaIrrf_PDEmp")
            Else
                VerbaIrrf_PDEmp = SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region

End Class
