' Exposes typed, overridable properties on a must-inherit data entity, each mapped to one column
' of the record handled by the SqlClientEntity base. Every getter and setter takes the same
' two-step path. First, GetField resolves the column from the matching entry of the fields member
' plus the column name as text. Then a typed base accessor (GetShort, GetByte, GetDateTime,
' GetString, GetDouble, GetBoolean or GetInteger, or the matching Set call) reads or writes the
' value. No values are held in these properties themselves; storage and conversion happen in the
' base class. Because the class is MustInherit, only a derived type can be created, and it may
' override any property to change how its column is read or written.
Imports UAUADODB

Partial Public MustInherit Class _VendasRecebidas
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Properties"

    ''' <summary>
    ''' Short (Int16) accessor. The type limits values to -32768..32767, so a caller converting a
    ''' larger Integer such as 40000 with CShort gets an OverflowException before this setter is
    ''' ever reached.
    ''' </summary>
    Public Overridable Property CarenciaAtrasoCorrecao_Vrec() As Short
        Get
            ' The text argument repeats the property name exactly, and it is passed alongside the
            ' fields entry. Renaming the column therefore means changing the fields entry and this
            ' string together, in both the getter and the setter.
            Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_Vrec, "CarenciaAtrasoCorrecao_Vrec"))
        End Get
        Set(ByVal Value As Short)
            ' The setter uses the same GetField lookup as the getter, so a read after a write
            ' resolves to the same column. The Short value is handed to SetShort without any range
            ' or sign check in this accessor.
            MyBase.SetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_Vrec, "CarenciaAtrasoCorrecao_Vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed flag. Unlike the Boolean flags further down, it holds 0..255, so code testing it
    ''' should compare numbers. For example, a stored 2 reads back as 2, not as True.
    ''' </summary>
    Public Overridable Property AntecipaCorrecao_Vrec() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AntecipaCorrecao_Vrec, "AntecipaCorrecao_Vrec"))
        End Get
        Set(ByVal Value As Byte)
            ' Byte stops at 255. CByte(300) on the caller's side throws OverflowException, so
            ' SetByte only ever receives an in-range value.
            MyBase.SetByte(MyBase.GetField(fields.AntecipaCorrecao_Vrec, "AntecipaCorrecao_Vrec"), Value)
        End Set
    End Property

    Public Overridable Property CobrarJurosRecPosChave_Vrec() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CobrarJurosRecPosChave_Vrec, "CobrarJurosRecPosChave_Vrec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CobrarJurosRecPosChave_Vrec, "CobrarJurosRecPosChave_Vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Start and end dates are two independent columns, each resolved through its own GetField
    ''' call. These accessors do not compare DataIniContrato_Vrec with DataFimContrato_Vrec, so any
    ''' ordering rule between them has to be kept by the calling code or an override.
    ''' </summary>
    Public Overridable Property DataIniContrato_Vrec() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataIniContrato_Vrec, "DataIniContrato_Vrec"))
        End Get
        Set(ByVal Value As DateTime)
            ' SetDateTime receives the full DateTime, including its time part. A caller that wants
            ' date-only values must strip the time, for example with Value.Date, before assigning.
            MyBase.SetDateTime(MyBase.GetField(fields.DataIniContrato_Vrec, "DataIniContrato_Vrec"), Value)
        End Set
    End Property

    Public Overridable Property DataFimContrato_Vrec() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFimContrato_Vrec, "DataFimContrato_Vrec"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFimContrato_Vrec, "DataFimContrato_Vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte code that sits with the three Txt…Fianca_vrec text columns, DataFianca_vrec and
    ''' ValFianca_vrec. Each of these accessors resolves only its own column, so keeping them
    ''' consistent is up to the code that assigns them.
    ''' </summary>
    Public Overridable Property TipoFianca_vrec() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoFianca_vrec, "TipoFianca_vrec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoFianca_vrec, "TipoFianca_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns pass Value straight to SetString. No trimming, length check or empty-string
    ''' handling happens in this accessor.
    ''' </summary>
    Public Overridable Property Txt1Fianca_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Txt1Fianca_vrec, "Txt1Fianca_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Txt1Fianca_vrec, "Txt1Fianca_vrec"), Value)
        End Set
    End Property

    Public Overridable Property Txt2Fianca_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Txt2Fianca_vrec, "Txt2Fianca_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Txt2Fianca_vrec, "Txt2Fianca_vrec"), Value)
        End Set
    End Property

    Public Overridable Property Txt3Fianca_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Txt3Fianca_vrec, "Txt3Fianca_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Txt3Fianca_vrec, "Txt3Fianca_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime accessors use the same GetField-then-typed-call pattern as the contract dates
    ''' above. What comes back for an unset column is whatever GetDateTime yields; nothing in this
    ''' property replaces it.
    ''' </summary>
    Public Overridable Property DataFianca_vrec() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFianca_vrec, "DataFianca_vrec"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFianca_vrec, "DataFianca_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Amount columns are typed Double, so values are binary floating point. For example, 0.1 + 0.2
    ''' yields 0.30000000000000004, so totals built from such values may need rounding before they
    ''' are compared for equality.
    ''' </summary>
    Public Overridable Property ValFianca_vrec() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValFianca_vrec, "ValFianca_vrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValFianca_vrec, "ValFianca_vrec"), Value)
        End Set
    End Property

    Public Overridable Property NomeSegIncendio_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NomeSegIncendio_vrec, "NomeSegIncendio_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NomeSegIncendio_vrec, "NomeSegIncendio_vrec"), Value)
        End Set
    End Property

    Public Overridable Property ApoliceSegIncendio_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ApoliceSegIncendio_vrec, "ApoliceSegIncendio_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ApoliceSegIncendio_vrec, "ApoliceSegIncendio_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Double pattern as ValFianca_vrec. Changing this column to Decimal would mean switching
    ''' both base calls and the property type together, or the Return would not match under Option
    ''' Strict.
    ''' </summary>
    Public Overridable Property ValSegIncendio_vrec() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValSegIncendio_vrec, "ValSegIncendio_vrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValSegIncendio_vrec, "ValSegIncendio_vrec"), Value)
        End Set
    End Property

    Public Overridable Property DataVencSegIncendio_vrec() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataVencSegIncendio_vrec, "DataVencSegIncendio_vrec"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataVencSegIncendio_vrec, "DataVencSegIncendio_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' From here on, several flags use Boolean through GetBoolean and SetBoolean, so they carry
    ''' only True or False. This contrasts with the Byte-typed flags such as AntecipaCorrecao_Vrec
    ''' and CobrarJurosRecPosChave_Vrec.
    ''' </summary>
    Public Overridable Property MultaFracionada_Vrec() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.MultaFracionada_Vrec, "MultaFracionada_Vrec"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.MultaFracionada_Vrec, "MultaFracionada_Vrec"), Value)
        End Set
    End Property

    Public Overridable Property AntecipaJurosLinear_vrec() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AntecipaJurosLinear_vrec, "AntecipaJurosLinear_vrec"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AntecipaJurosLinear_vrec, "AntecipaJurosLinear_vrec"), Value)
        End Set
    End Property

    Public Overridable Property ValDescontoImposto_vrec() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontoImposto_vrec, "ValDescontoImposto_vrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValDescontoImposto_vrec, "ValDescontoImposto_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Short column like CarenciaAtrasoCorrecao_Vrec. The type accepts negative values and
    ''' anything up to 32767, and no further limit is applied here.
    ''' </summary>
    Public Overridable Property PeriodoMesReajuste_vrec() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.PeriodoMesReajuste_vrec, "PeriodoMesReajuste_vrec"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.PeriodoMesReajuste_vrec, "PeriodoMesReajuste_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The three HistLanc…_vrec text columns below are read and written independently. Each one
    ''' names its own field in the GetField call, so copying one accessor to create another requires
    ''' changing both the fields entry and the string.
    ''' </summary>
    Public Overridable Property HistLanc_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLanc_vrec, "HistLanc_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLanc_vrec, "HistLanc_vrec"), Value)
        End Set
    End Property

    Public Overridable Property HistLancRec_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLancRec_vrec, "HistLancRec_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLancRec_vrec, "HistLancRec_vrec"), Value)
        End Set
    End Property

    Public Overridable Property HistLancJurosCorrecao_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLancJurosCorrecao_vrec, "HistLancJurosCorrecao_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLancJurosCorrecao_vrec, "HistLancJurosCorrecao_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Boolean flag, read and written through the same pair of base calls as
    ''' MultaFracionada_Vrec. Because the property is Overridable, a derived type can replace the
    ''' getter to supply a computed value instead of the stored one.
    ''' </summary>
    Public Overridable Property ZerarCorrecaoNegativa_vrec() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ZerarCorrecaoNegativa_vrec, "ZerarCorrecaoNegativa_vrec"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ZerarCorrecaoNegativa_vrec, "ZerarCorrecaoNegativa_vrec"), Value)
        End Set
    End Property

    Public Overridable Property JuroAtrasoMensal_vrec() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.JuroAtrasoMensal_vrec, "JuroAtrasoMensal_vrec"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.JuroAtrasoMensal_vrec, "JuroAtrasoMensal_vrec"), Value)
        End Set
    End Property

    Public Overridable Property CorrecaoCrescente_VRec() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.CorrecaoCrescente_VRec, "CorrecaoCrescente_VRec"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.CorrecaoCrescente_VRec, "CorrecaoCrescente_VRec"), Value)
        End Set
    End Property

    Public Overridable Property SPEDPisCofins_vrec() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.SPEDPisCofins_vrec, "SPEDPisCofins_vrec"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.SPEDPisCofins_vrec, "SPEDPisCofins_vrec"), Value)
        End Set
    End Property

    Public Overridable Property CorrecaoAtrasoPerson_vrec() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.CorrecaoAtrasoPerson_vrec, "CorrecaoAtrasoPerson_vrec"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.CorrecaoAtrasoPerson_vrec, "CorrecaoAtrasoPerson_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as String rather than a number, so any leading zeros in the assigned text are not
    ''' lost by this accessor.
    ''' </summary>
    Public Overridable Property ContratoCEF_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContratoCEF_vrec, "ContratoCEF_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContratoCEF_vrec, "ContratoCEF_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte code like TipoFianca_vrec, limited to 0..255 by the type.
    ''' </summary>
    Public Overridable Property Atividade_vrec() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Atividade_vrec, "Atividade_vrec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Atividade_vrec, "Atividade_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The four ValProvisao…_vrec Double columns below differ only in their fields entry and name
    ''' string. Each pair of calls must name the same column, or a value written through one
    ''' property would be read back through another.
    ''' </summary>
    Public Overridable Property ValProvisaoCurtoBaixa_vrec() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValProvisaoCurtoBaixa_vrec, "ValProvisaoCurtoBaixa_vrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValProvisaoCurtoBaixa_vrec, "ValProvisaoCurtoBaixa_vrec"), Value)
        End Set
    End Property

    Public Overridable Property ValProvisaoLongoBaixa_vrec() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValProvisaoLongoBaixa_vrec, "ValProvisaoLongoBaixa_vrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValProvisaoLongoBaixa_vrec, "ValProvisaoLongoBaixa_vrec"), Value)
        End Set
    End Property

    Public Overridable Property ValProvisaoCurtoCessao_vrec() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValProvisaoCurtoCessao_vrec, "ValProvisaoCurtoCessao_vrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValProvisaoCurtoCessao_vrec, "ValProvisaoCurtoCessao_vrec"), Value)
        End Set
    End Property

    Public Overridable Property ValProvisaoLongoCessao_vrec() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValProvisaoLongoCessao_vrec, "ValProvisaoLongoCessao_vrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValProvisaoLongoCessao_vrec, "ValProvisaoLongoCessao_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text counterparts to the provision amounts above, kept as separate String columns with their
    ''' own lookups.
    ''' </summary>
    Public Overridable Property CapProvisaoCurtoBaixa_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapProvisaoCurtoBaixa_vrec, "CapProvisaoCurtoBaixa_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CapProvisaoCurtoBaixa_vrec, "CapProvisaoCurtoBaixa_vrec"), Value)
        End Set
    End Property

    Public Overridable Property CapProvisaoLongoBaixa_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapProvisaoLongoBaixa_vrec, "CapProvisaoLongoBaixa_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CapProvisaoLongoBaixa_vrec, "CapProvisaoLongoBaixa_vrec"), Value)
        End Set
    End Property

    Public Overridable Property HistLancBaixaProvisao_vrec() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLancBaixaProvisao_vrec, "HistLancBaixaProvisao_vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLancBaixaProvisao_vrec, "HistLancBaixaProvisao_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Typed Double like the amount columns, so the earlier rounding note applies if it is compared
    ''' for equality.
    ''' </summary>
    Public Overridable Property Validador_vrec() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Validador_vrec, "Validador_vrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Validador_vrec, "Validador_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' JurosAnual_vrec is a Byte, while the next property, PeriodoMesJuros_vrec, is a Short.
    ''' Changing either type means replacing the Get and Set base calls with the matching pair, for
    ''' example GetByte/SetByte with GetShort/SetShort.
    ''' </summary>
    Public Overridable Property JurosAnual_vrec() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.JurosAnual_vrec, "JurosAnual_vrec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.JurosAnual_vrec, "JurosAnual_vrec"), Value)
        End Set
    End Property

    Public Overridable Property PeriodoMesJuros_vrec() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.PeriodoMesJuros_vrec, "PeriodoMesJuros_vrec"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.PeriodoMesJuros_vrec, "PeriodoMesJuros_vrec"), Value)
        End Set
    End Property

    Public Overridable Property ValPrestServico_vrec() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValPrestServico_vrec, "ValPrestServico_vrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValPrestServico_vrec, "ValPrestServico_vrec"), Value)
        End Set
    End Property

    Public Overridable Property AnteciparCorrecaoProxPer_vrec() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AnteciparCorrecaoProxPer_vrec, "AnteciparCorrecaoProxPer_vrec"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AnteciparCorrecaoProxPer_vrec, "AnteciparCorrecaoProxPer_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag next to the Short NumRet_vrec below. Because each has its own column, setting
    ''' one does not set the other in these accessors.
    ''' </summary>
    Public Overridable Property RET_vrec() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.RET_vrec, "RET_vrec"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.RET_vrec, "RET_vrec"), Value)
        End Set
    End Property

    Public Overridable Property NumRet_vrec() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumRet_vrec, "NumRet_vrec"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumRet_vrec, "NumRet_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only Integer column here. GetInteger and SetInteger cover up to 2147483647, a wider
    ''' range than the Short columns such as NumRet_vrec just above.
    ''' </summary>
    Public Overridable Property NumCsf_vrec() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCsf_vrec, "NumCsf_vrec"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCsf_vrec, "NumCsf_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last Boolean flag, following the same GetField-then-GetBoolean/SetBoolean pattern as the
    ''' others.
    ''' </summary>
    Public Overridable Property UtilizarDescUltimaParc_vrec() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.UtilizarDescUltimaParc_vrec, "UtilizarDescUltimaParc_vrec"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.UtilizarDescUltimaParc_vrec, "UtilizarDescUltimaParc_vrec"), Value)
        End Set
    End Property

#End Region

End Class
