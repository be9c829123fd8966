' Exposes columns of a sales row as typed, overridable properties on the abstract _Vendas entity,
' plus text views of four further columns. Every typed accessor passes the matching member of
' fields and the column's literal name to GetField, then reads or writes through the helper for
' its data type, such as GetByte or SetDouble. This part declares no fields of its own, so every
' value goes through those helpers. The string properties sit on top of the typed ones. Their
' getters map a null column to an empty string, and their setters either null the column or
' convert the text and assign it through the typed property without the s_ prefix.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Vendas
    Inherits SqlClientEntity


#Region " Campos "

#End Region

#Region " Propriedades da Tabela "
    ''' <summary>
    ''' Every property in this region has the same shape. The getter and the setter each call
    ''' GetField with the fields member and the column name written out as a literal, then hand the
    ''' result to the helper for the property's type. The literal and the fields member are separate
    ''' from the property name, so renaming or copying a property means updating both by hand. The
    ''' literal keeps its exact casing, _ven in some places and _Ven in others. Stored as Byte, this
    ''' value can only range from 0 to 255.
    ''' </summary>
    Public Overridable Property CobrarJurosRecPosChave_ven() As Byte
        Get
            Return GetByte(GetField(fields.CobrarJurosRecPosChave_ven, "CobrarJurosRecPosChave_ven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.CobrarJurosRecPosChave_ven, "CobrarJurosRecPosChave_ven"), value)
        End Set
    End Property
    ''' <summary>
    ''' Date properties use GetDateTime and SetDateTime because Date in Visual Basic is
    ''' System.DateTime, so the stored value carries a time of day as well as the date.
    ''' </summary>
    Public Overridable Property DataIniContrato_Ven() As Date
        Get
            Return GetDateTime(GetField(fields.DataIniContrato_Ven, "DataIniContrato_Ven"))
        End Get
        Set(ByVal value As Date)
            SetDateTime(GetField(fields.DataIniContrato_Ven, "DataIniContrato_Ven"), value)
        End Set
    End Property
    ''' <summary>
    ''' Nothing here checks that DataFimContrato_Ven falls after DataIniContrato_Ven. Each setter
    ''' stores whatever date it is given, independently of the other.
    ''' </summary>
    Public Overridable Property DataFimContrato_Ven() As Date
        Get
            Return GetDateTime(GetField(fields.DataFimContrato_Ven, "DataFimContrato_Ven"))
        End Get
        Set(ByVal value As Date)
            SetDateTime(GetField(fields.DataFimContrato_Ven, "DataFimContrato_Ven"), value)
        End Set
    End Property
    Public Overridable Property TipoFianca_ven() As Byte
        Get
            Return GetByte(GetField(fields.TipoFianca_ven, "TipoFianca_ven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.TipoFianca_ven, "TipoFianca_ven"), value)
        End Set
    End Property
    ''' <summary>
    ''' The three Txt*Fianca_ven columns are set independently. Their setters pass the text straight
    ''' to SetString, with no trimming or length check in these accessors.
    ''' </summary>
    Public Overridable Property Txt1Fianca_ven() As String
        Get
            Return GetString(GetField(fields.Txt1Fianca_ven, "Txt1Fianca_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.Txt1Fianca_ven, "Txt1Fianca_ven"), value)
        End Set
    End Property
    Public Overridable Property Txt2Fianca_ven() As String
        Get
            Return GetString(GetField(fields.Txt2Fianca_ven, "Txt2Fianca_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.Txt2Fianca_ven, "Txt2Fianca_ven"), value)
        End Set
    End Property
    Public Overridable Property Txt3Fianca_ven() As String
        Get
            Return GetString(GetField(fields.Txt3Fianca_ven, "Txt3Fianca_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.Txt3Fianca_ven, "Txt3Fianca_ven"), value)
        End Set
    End Property
    Public Overridable Property DataFianca_ven() As Date
        Get
            Return GetDateTime(GetField(fields.DataFianca_ven, "DataFianca_ven"))
        End Get
        Set(ByVal value As Date)
            SetDateTime(GetField(fields.DataFianca_ven, "DataFianca_ven"), value)
        End Set
    End Property
    ''' <summary>
    ''' Amounts such as ValFianca_ven are held as Double, a binary floating-point type. A decimal
    ''' value like 0.1 is therefore stored only approximately, and a sum of many amounts can drift
    ''' by tiny fractions. Round such values before comparing them for equality.
    ''' </summary>
    Public Overridable Property ValFianca_ven() As Double
        Get
            Return GetDouble(GetField(fields.ValFianca_ven, "ValFianca_ven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValFianca_ven, "ValFianca_ven"), value)
        End Set
    End Property
    Public Overridable Property NomeSegIncendio_ven() As String
        Get
            Return GetString(GetField(fields.NomeSegIncendio_ven, "NomeSegIncendio_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.NomeSegIncendio_ven, "NomeSegIncendio_ven"), value)
        End Set
    End Property
    Public Overridable Property ApoliceSegIncendio_ven() As String
        Get
            Return GetString(GetField(fields.ApoliceSegIncendio_ven, "ApoliceSegIncendio_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.ApoliceSegIncendio_ven, "ApoliceSegIncendio_ven"), value)
        End Set
    End Property
    Public Overridable Property ValSegIncendio_ven() As Double
        Get
            Return GetDouble(GetField(fields.ValSegIncendio_ven, "ValSegIncendio_ven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValSegIncendio_ven, "ValSegIncendio_ven"), value)
        End Set
    End Property
    Public Overridable Property DataVencSegIncendio_ven() As Date
        Get
            Return GetDateTime(GetField(fields.DataVencSegIncendio_ven, "DataVencSegIncendio_ven"))
        End Get
        Set(ByVal value As Date)
            SetDateTime(GetField(fields.DataVencSegIncendio_ven, "DataVencSegIncendio_ven"), value)
        End Set
    End Property
    ''' <summary>
    ''' Boolean columns go through GetBoolean and SetBoolean, so they hold only True or False. The
    ''' Byte columns in this region, such as TipoFianca_ven, can hold any value from 0 to 255.
    ''' </summary>
    Public Overridable Property MultaFracionada_ven() As Boolean
        Get
            Return GetBoolean(GetField(fields.MultaFracionada_ven, "MultaFracionada_ven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.MultaFracionada_ven, "MultaFracionada_ven"), value)
        End Set
    End Property
    Public Overridable Property AntecipaJurosLinear_ven() As Boolean
        Get
            Return GetBoolean(GetField(fields.AntecipaJurosLinear_ven, "AntecipaJurosLinear_ven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.AntecipaJurosLinear_ven, "AntecipaJurosLinear_ven"), value)
        End Set
    End Property
    Public Overridable Property ValDescontoImposto_ven() As Double
        Get
            Return GetDouble(GetField(fields.ValDescontoImposto_ven, "ValDescontoImposto_ven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValDescontoImposto_ven, "ValDescontoImposto_ven"), value)
        End Set
    End Property
    ''' <summary>
    ''' Held as Short, so the value ranges from -32768 to 32767. The setter does not reject zero or
    ''' negative numbers.
    ''' </summary>
    Public Overridable Property PeriodoMesReajuste_ven() As Short
        Get
            Return GetShort(GetField(fields.PeriodoMesReajuste_ven, "PeriodoMesReajuste_ven"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.PeriodoMesReajuste_ven, "PeriodoMesReajuste_ven"), value)
        End Set
    End Property
    ''' <summary>
    ''' The HistLanc* columns are plain strings passed through unchanged. Any formatting or
    ''' placeholder handling of their text happens outside these accessors.
    ''' </summary>
    Public Overridable Property HistLanc_ven() As String
        Get
            Return GetString(GetField(fields.HistLanc_ven, "HistLanc_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.HistLanc_ven, "HistLanc_ven"), value)
        End Set
    End Property
    Public Overridable Property HistLancRec_ven() As String
        Get
            Return GetString(GetField(fields.HistLancRec_ven, "HistLancRec_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.HistLancRec_ven, "HistLancRec_ven"), value)
        End Set
    End Property
    Public Overridable Property HistLancJurosCorrecao_ven() As String
        Get
            Return GetString(GetField(fields.HistLancJurosCorrecao_ven, "HistLancJurosCorrecao_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.HistLancJurosCorrecao_ven, "HistLancJurosCorrecao_ven"), value)
        End Set
    End Property
    Public Overridable Property ZerarCorrecaoNegativa_ven() As Boolean
        Get
            Return GetBoolean(GetField(fields.ZerarCorrecaoNegativa_ven, "ZerarCorrecaoNegativa_ven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.ZerarCorrecaoNegativa_ven, "ZerarCorrecaoNegativa_ven"), value)
        End Set
    End Property
    Public Overridable Property JuroAtrasoMensal_ven() As Boolean
        Get
            Return GetBoolean(GetField(fields.JuroAtrasoMensal_ven, "JuroAtrasoMensal_ven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.JuroAtrasoMensal_ven, "JuroAtrasoMensal_ven"), value)
        End Set
    End Property
    Public Overridable Property CorrecaoCrescente_ven() As Boolean
        Get
            Return GetBoolean(GetField(fields.CorrecaoCrescente_ven, "CorrecaoCrescente_ven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.CorrecaoCrescente_ven, "CorrecaoCrescente_ven"), value)
        End Set
    End Property
    Public Overridable Property SPEDPisCofins_ven() As Boolean
        Get
            Return GetBoolean(GetField(fields.SPEDPisCofins_ven, "SPEDPisCofins_ven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.SPEDPisCofins_ven, "SPEDPisCofins_ven"), value)
        End Set
    End Property
    Public Overridable Property CorrecaoAtrasoPerson_ven() As Boolean
        Get
            Return GetBoolean(GetField(fields.CorrecaoAtrasoPerson_ven, "CorrecaoAtrasoPerson_ven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.CorrecaoAtrasoPerson_ven, "CorrecaoAtrasoPerson_ven"), value)
        End Set
    End Property
    Public Overridable Property ContratoCEF_ven() As String
        Get
            Return GetString(GetField(fields.ContratoCEF_ven, "ContratoCEF_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.ContratoCEF_ven, "ContratoCEF_ven"), value)
        End Set
    End Property
    Public Overridable Property Atividade_ven() As Byte
        Get
            Return GetByte(GetField(fields.Atividade_ven, "Atividade_ven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.Atividade_ven, "Atividade_ven"), value)
        End Set
    End Property
    ''' <summary>
    ''' Each ValProvisao* amount is read and written on its own. No accessor here keeps the Curto
    ''' and Longo amounts, or the Baixa and Cessao amounts, consistent with one another. The same
    ''' holds for the CapProvisao* strings below.
    ''' </summary>
    Public Overridable Property ValProvisaoCurtoBaixa_ven() As Double
        Get
            Return GetDouble(GetField(fields.ValProvisaoCurtoBaixa_ven, "ValProvisaoCurtoBaixa_ven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValProvisaoCurtoBaixa_ven, "ValProvisaoCurtoBaixa_ven"), value)
        End Set
    End Property
    Public Overridable Property ValProvisaoLongoBaixa_ven() As Double
        Get
            Return GetDouble(GetField(fields.ValProvisaoLongoBaixa_ven, "ValProvisaoLongoBaixa_ven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValProvisaoLongoBaixa_ven, "ValProvisaoLongoBaixa_ven"), value)
        End Set
    End Property
    Public Overridable Property ValProvisaoCurtoCessao_ven() As Double
        Get
            Return GetDouble(GetField(fields.ValProvisaoCurtoCessao_ven, "ValProvisaoCurtoCessao_ven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValProvisaoCurtoCessao_ven, "ValProvisaoCurtoCessao_ven"), value)
        End Set
    End Property
    Public Overridable Property ValProvisaoLongoCessao_ven() As Double
        Get
            Return GetDouble(GetField(fields.ValProvisaoLongoCessao_ven, "ValProvisaoLongoCessao_ven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValProvisaoLongoCessao_ven, "ValProvisaoLongoCessao_ven"), value)
        End Set
    End Property
    Public Overridable Property CapProvisaoCurtoBaixa_ven() As String
        Get
            Return GetString(GetField(fields.CapProvisaoCurtoBaixa_ven, "CapProvisaoCurtoBaixa_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.CapProvisaoCurtoBaixa_ven, "CapProvisaoCurtoBaixa_ven"), value)
        End Set
    End Property
    Public Overridable Property CapProvisaoLongoBaixa_ven() As String
        Get
            Return GetString(GetField(fields.CapProvisaoLongoBaixa_ven, "CapProvisaoLongoBaixa_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.CapProvisaoLongoBaixa_ven, "CapProvisaoLongoBaixa_ven"), value)
        End Set
    End Property
    Public Overridable Property HistLancBaixaProvisao_ven() As String
        Get
            Return GetString(GetField(fields.HistLancBaixaProvisao_ven, "HistLancBaixaProvisao_ven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.HistLancBaixaProvisao_ven, "HistLancBaixaProvisao_ven"), value)
        End Set
    End Property
    Public Overridable Property Validador_ven() As Double
        Get
            Return GetDouble(GetField(fields.Validador_ven, "Validador_ven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.Validador_ven, "Validador_ven"), value)
        End Set
    End Property
    ''' <summary>
    ''' JurosAnual_ven is a Byte, not a Boolean like its neighbours, so it accepts any value from 0
    ''' to 255 rather than only True or False.
    ''' </summary>
    Public Overridable Property JurosAnual_ven() As Byte
        Get
            Return GetByte(GetField(fields.JurosAnual_ven, "JurosAnual_ven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.JurosAnual_ven, "JurosAnual_ven"), value)
        End Set
    End Property
    Public Overridable Property PeriodoMesJuros_ven() As Short
        Get
            Return GetShort(GetField(fields.PeriodoMesJuros_ven, "PeriodoMesJuros_ven"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.PeriodoMesJuros_ven, "PeriodoMesJuros_ven"), value)
        End Set
    End Property
    Public Overridable Property ValPrestServico_ven() As Double
        Get
            Return GetDouble(GetField(fields.ValPrestServico_ven, "ValPrestServico_ven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValPrestServico_ven, "ValPrestServico_ven"), value)
        End Set
    End Property
    Public Overridable Property AnteciparCorrecaoProxPer_ven() As Boolean
        Get
            Return GetBoolean(GetField(fields.AnteciparCorrecaoProxPer_ven, "AnteciparCorrecaoProxPer_ven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.AnteciparCorrecaoProxPer_ven, "AnteciparCorrecaoProxPer_ven"), value)
        End Set
    End Property
    Public Overridable Property RET_ven() As Boolean
        Get
            Return GetBoolean(GetField(fields.RET_ven, "RET_ven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.RET_ven, "RET_ven"), value)
        End Set
    End Property
    ''' <summary>
    ''' RET_ven and NumRet_ven are stored separately. Setting RET_ven to False does not clear
    ''' NumRet_ven, and setting a number does not turn the flag on.
    ''' </summary>
    Public Overridable Property NumRet_ven() As Short
        Get
            Return GetShort(GetField(fields.NumRet_ven, "NumRet_ven"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.NumRet_ven, "NumRet_ven"), value)
        End Set
    End Property
    ''' <summary>
    ''' NumCsf_ven is the one Integer column in this region, so it takes 32-bit values from
    ''' -2147483648 to 2147483647, unlike the Short columns above.
    ''' </summary>
    Public Overridable Property NumCsf_ven() As Integer
        Get
            Return GetInteger(GetField(fields.NumCsf_ven, "NumCsf_ven"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(fields.NumCsf_ven, "NumCsf_ven"), value)
        End Set
    End Property
    Public Overridable Property UtilizarDescUltimaParc_ven() As Boolean
        Get
            Return GetBoolean(GetField(fields.UtilizarDescUltimaParc_ven, "UtilizarDescUltimaParc_ven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.UtilizarDescUltimaParc_ven, "UtilizarDescUltimaParc_ven"), value)
        End Set
    End Property
#End Region

#Region " Propriedades String "
    ''' <summary>
    ''' The text views let a caller read and write a column as a string. The getter first checks the
    ''' column for null by its literal name, not through GetField, and returns String.Empty in that
    ''' case. Otherwise GetShortAsString turns the stored value into text. A null column and an
    ''' empty one therefore look the same to a caller of this property.
    ''' </summary>
    Public Overridable Property s_Empresa_ven() As String
        Get
            If IsColumnNull("Empresa_ven") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.Empresa_ven, "Empresa_ven"))
            End If
        End Get
        Set(ByVal value As String)
            ' In Visual Basic, comparing a string with = Nothing is also True for an empty string,
            ' so both Nothing and "" null the column. This keeps the round trip stable: a null
            ' column reads as "", and writing that "" back nulls it again instead of handing it to
            ' SetShortAsString for conversion.
            If (value = Nothing) Then
                SetColumnNull("Empresa_ven")
            Else
                ' The text is converted by SetShortAsString and assigned through Me.Empresa_ven,
                ' not written to the column directly. Because that typed property is Overridable,
                ' a subclass override also applies to writes made through this string view. Text
                ' that does not fit a Short is left to that conversion and is not checked here.
                Me.Empresa_ven = SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Obra_Ven is already a string column, so this view uses the string-to-string helpers. Its
    ''' only behaviour beyond the typed property is mapping null to an empty string on read and an
    ''' empty string to null on write.
    ''' </summary>
    Public Overridable Property s_Obra_Ven() As String
        Get
            If IsColumnNull("Obra_Ven") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Obra_Ven, "Obra_Ven"))
            End If
        End Get
        Set(ByVal value As String)
            ' Because of the = Nothing test, an empty Obra_Ven can never be stored through this
            ' property. Setting s_Obra_Ven to "" always makes the column null, whereas assigning
            ' "" to Obra_Ven directly goes to SetString.
            If (value = Nothing) Then
                SetColumnNull("Obra_Ven")
            Else
                Me.Obra_Ven = SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Num_Ven and Contrato_Ven share the Integer conversion helpers. Their getters turn the stored
    ''' number into text with GetIntegerAsString, and their setters parse text back with
    ''' SetIntegerAsString before assigning the typed property.
    ''' </summary>
    Public Overridable Property s_Num_Ven() As String
        Get
            If IsColumnNull("Num_Ven") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Num_Ven, "Num_Ven"))
            End If
        End Get
        Set(ByVal value As String)
            If (value = Nothing) Then
                SetColumnNull("Num_Ven")
            Else
                ' For example, setting s_Num_Ven to "42" converts the text through
                ' SetIntegerAsString and stores the result via the typed Num_Ven property. Setting
                ' it to Nothing or "" calls SetColumnNull("Num_Ven") instead.
                Me.Num_Ven = SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Contrato_Ven() As String
        Get
            If IsColumnNull("Contrato_Ven") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Contrato_Ven, "Contrato_Ven"))
            End If
        End Get
        Set(ByVal value As String)
            If (value = Nothing) Then
                SetColumnNull("Contrato_Ven")
            Else
                ' As with Num_Ven, the conversion result goes through the Overridable Contrato_Ven
                ' property. Any validation a subclass adds there therefore runs for text writes
                ' too, while a null write bypasses that property and goes straight to
                ' SetColumnNull.
                Me.Contrato_Ven = SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region

End Class
