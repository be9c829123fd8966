''' <summary>
''' Carries one flat record of Sindicato settings as typed values, where each field has exactly one
''' public property that returns it or overwrites it. Nothing validates, converts or links the
''' values, so the object holds whatever the caller assigns, and changing one property never touches
''' another. ComClass makes the compiler expose the public properties to COM clients. The implicit
''' parameterless constructor leaves numbers at zero, Booleans False, strings Nothing and dates at
''' Date.MinValue until each is set.
''' </summary>
<ComClass()>
Public Class DTOSindicato
#Region " Declaração de variáveis - SINDICATO "
    ''' <summary>
    ''' No constructor sets this Int32, so it stays 0 until assigned, and a 0 read back cannot be
    ''' told apart from a key that was never set.
    ''' </summary>
    Private _codPes_Sind As Int32
    ''' <summary>
    ''' String fields here start as Nothing rather than an empty string, so readers should test with
    ''' String.IsNullOrEmpty or an Is Nothing check before calling string methods on them.
    ''' </summary>
    Private _codigoSind_Sind As String
    ''' <summary>
    ''' Int16 fields hold -32768 to 32767; converting a larger Integer such as 40000 with CShort
    ''' throws OverflowException before the setter is reached.
    ''' </summary>
    Private _numMeses_Sin As Int16
    Private _numMesesMaior_Sind As Int16
    ''' <summary>
    ''' Percent values are stored exactly as given, and nothing here decides whether ten percent
    ''' arrives as 10 or 0.1, so every writer and reader of these Double fields must agree on one
    ''' scale.
    ''' </summary>
    Private _porcValeTrans_Sind As Double
    ''' <summary>
    ''' Byte fields accept only 0 to 255, so a negative value cannot be stored, and converting 300
    ''' with CByte throws OverflowException.
    ''' </summary>
    Private _maiorRemun_Sind As Byte
    Private _usrCad_Sind As String
    ''' <summary>
    ''' Date fields start at Date.MinValue, which callers may need to treat as not set before
    ''' storing or comparing it.
    ''' </summary>
    Private _dataCad_Sind As DateTime
    Private _anexos_Sind As Byte
    Private _porcAssist_Sind As Double
    ''' <summary>
    ''' Boolean flags start False, so an unset flag reads the same as one that was explicitly turned
    ''' off.
    ''' </summary>
    Private _todosMesesFer_Sind As Boolean
    Private _calcSobreAqFer_Sind As Boolean
    Private _abonoAssid_Sind As Boolean
    Private _maiorRemHoraExt_Sind As Boolean
    Private _porcFatorDSR_Sind As Double
    Private _dataDissidio_Sind As DateTime
    Private _tarefa_Sind As Byte
    Private _assidHoraExt_Sind As Boolean
    Private _periculHoraExt_Sind As Boolean
    Private _insalubHoraExt_Sind As Boolean
    Private _porcReducaoValeTrans_Sind As Double
    Private _tempoCompletado_Sind As Boolean
    Private _qtdeAnoAvisoPrevio_Sind As Byte
    ''' <summary>
    ''' Hours are Double, so fractional values such as 7.5 are kept without rounding, and no check
    ''' ties the daily figure to the monthly one below.
    ''' </summary>
    Private _qtdeHorasDia_Sind As Double
    Private _qtdeHorasMensal_Sind As Double
    Private _usrAlt_Sind As String
    Private _dataAlt_Sind As DateTime
    Private _avisoPrevioNovo_Sind As Boolean
    Private _avisoPrevioDia_Sind As Boolean
    Private _avisoPrevioIndeniz_Sind As Boolean
    Private _avisoPrevioCompoeInd_Sind As Boolean
    Private _feriasConvencao_Sind As Boolean
    Private _folhaLicenca_Sind As Boolean
    Private _parametroQtde_Sind As Byte
    Private _trctPortaria_Sind As Boolean
    Private _mediaHoraExtraQtde_Sind As Boolean
    Private _mediasAvisoPrevioSeparado_Sind As Boolean
    ''' <summary>
    ''' This month count is a Double while the year count above is a Byte, so it can carry fractions
    ''' such as 1.5 and values above 255.
    ''' </summary>
    Private _qtdeMesesAvisoPrevio_Sind As Double
    Private _tarefaBaseHoraExtra_Sind As Byte
    ''' <summary>
    ''' The StrConsPD strings are stored verbatim, with no trimming, splitting or format check in
    ''' this class.
    ''' </summary>
    Private _strConsPD_Ass As String
    Private _strConsPD_Ins As String
    Private _strConsPD_Per As String
    Private _strConsPD_Faltas As String
    Private _strConsPD_FaltasAtras As String
    Private _strConsPD_FaltasDSR As String
    Private _strConsPD_Refeicao As String
    ''' <summary>
    ''' This is a full Integer, unlike the Int16 month counts earlier, and it accepts negative
    ''' values as readily as positive ones.
    ''' </summary>
    Private _intMesesEstabMatern As Integer
    Private _avisoIndenizIntegralAcordo_Sind As Boolean
    Private _RemuneracaoUmTercoFer_Sind As Boolean
#End Region

#Region " Implementação das propriedades - IDTOSindicato "
    ''' <summary>
    ''' Every property follows this pattern: the getter returns the backing field, and the setter
    ''' overwrites it with no check, event or copy, so a read right after a write returns the value
    ''' written. ComClass builds the COM interface from these public members, so adding, renaming or
    ''' removing one changes what COM clients see.
    ''' </summary>
    Public Property CodPes_Sind As Int32
        Get
            Return _codPes_Sind
        End Get
        Set(value As Int32)
            _codPes_Sind = value
        End Set
    End Property

    Public Property CodigoSind_Sind As String
        Get
            Return _codigoSind_Sind
        End Get
        Set(value As String)
            _codigoSind_Sind = value
        End Set
    End Property

    Public Property NumMeses_Sin As Int16
        Get
            Return _numMeses_Sin
        End Get
        Set(value As Int16)
            _numMeses_Sin = value
        End Set
    End Property

    Public Property NumMesesMaior_Sind As Int16
        Get
            Return _numMesesMaior_Sind
        End Get
        Set(value As Int16)
            _numMesesMaior_Sind = value
        End Set
    End Property

    Public Property PorcValeTrans_Sind As Double
        Get
            Return _porcValeTrans_Sind
        End Get
        Set(value As Double)
            _porcValeTrans_Sind = value
        End Set
    End Property

    Public Property MaiorRemun_Sind As Byte
        Get
            Return _maiorRemun_Sind
        End Get
        Set(value As Byte)
            _maiorRemun_Sind = value
        End Set
    End Property

    ''' <summary>
    ''' The creation user and the creation date are separate properties, and setting the user does
    ''' not stamp DataCad_Sind, so callers must set both.
    ''' </summary>
    Public Property UsrCad_Sind As String
        Get
            Return _usrCad_Sind
        End Get
        Set(value As String)
            _usrCad_Sind = value
        End Set
    End Property

    ''' <summary>
    ''' Date is the Visual Basic name for DateTime, so this property and its field share one type
    ''' and nothing is converted.
    ''' </summary>
    Public Property DataCad_Sind As Date
        Get
            Return _dataCad_Sind
        End Get
        Set(value As Date)
            _dataCad_Sind = value
        End Set
    End Property

    Public Property Anexos_Sind As Byte
        Get
            Return _anexos_Sind
        End Get
        Set(value As Byte)
            _anexos_Sind = value
        End Set
    End Property

    Public Property PorcAssist_Sind As Double
        Get
            Return _porcAssist_Sind
        End Get
        Set(value As Double)
            _porcAssist_Sind = value
        End Set
    End Property

    Public Property TodosMesesFer_Sind As Boolean
        Get
            Return _todosMesesFer_Sind
        End Get
        Set(value As Boolean)
            _todosMesesFer_Sind = value
        End Set
    End Property

    Public Property CalcSobreAqFer_Sind As Boolean
        Get
            Return _calcSobreAqFer_Sind
        End Get
        Set(value As Boolean)
            _calcSobreAqFer_Sind = value
        End Set
    End Property

    Public Property AbonoAssid_Sind As Boolean
        Get
            Return _abonoAssid_Sind
        End Get
        Set(value As Boolean)
            _abonoAssid_Sind = value
        End Set
    End Property

    Public Property MaiorRemHoraExt_Sind As Boolean
        Get
            Return _maiorRemHoraExt_Sind
        End Get
        Set(value As Boolean)
            _maiorRemHoraExt_Sind = value
        End Set
    End Property

    Public Property PorcFatorDSR_Sind As Double
        Get
            Return _porcFatorDSR_Sind
        End Get
        Set(value As Double)
            _porcFatorDSR_Sind = value
        End Set
    End Property

    ''' <summary>
    ''' DataDissidio_Sind has no link to DataCad_Sind or DataAlt_Sind, and nothing orders or
    ''' compares these dates.
    ''' </summary>
    Public Property DataDissidio_Sind As Date
        Get
            Return _dataDissidio_Sind
        End Get
        Set(value As Date)
            _dataDissidio_Sind = value
        End Set
    End Property

    Public Property Tarefa_Sind As Byte
        Get
            Return _tarefa_Sind
        End Get
        Set(value As Byte)
            _tarefa_Sind = value
        End Set
    End Property

    Public Property AssidHoraExt_Sind As Boolean
        Get
            Return _assidHoraExt_Sind
        End Get
        Set(value As Boolean)
            _assidHoraExt_Sind = value
        End Set
    End Property

    Public Property PericulHoraExt_Sind As Boolean
        Get
            Return _periculHoraExt_Sind
        End Get
        Set(value As Boolean)
            _periculHoraExt_Sind = value
        End Set
    End Property

    Public Property InsalubHoraExt_Sind As Boolean
        Get
            Return _insalubHoraExt_Sind
        End Get
        Set(value As Boolean)
            _insalubHoraExt_Sind = value
        End Set
    End Property

    Public Property PorcReducaoValeTrans_Sind As Double
        Get
            Return _porcReducaoValeTrans_Sind
        End Get
        Set(value As Double)
            _porcReducaoValeTrans_Sind = value
        End Set
    End Property

    Public Property TempoCompletado_Sind As Boolean
        Get
            Return _tempoCompletado_Sind
        End Get
        Set(value As Boolean)
            _tempoCompletado_Sind = value
        End Set
    End Property

    ''' <summary>
    ''' The setter takes a Byte, so a caller holding an Integer year count must convert it, and
    ''' values above 255 fail in that conversion.
    ''' </summary>
    Public Property QtdeAnoAvisoPrevio_Sind As Byte
        Get
            Return _qtdeAnoAvisoPrevio_Sind
        End Get
        Set(value As Byte)
            _qtdeAnoAvisoPrevio_Sind = value
        End Set
    End Property

    Public Property QtdeHorasDia_Sind As Double
        Get
            Return _qtdeHorasDia_Sind
        End Get
        Set(value As Double)
            _qtdeHorasDia_Sind = value
        End Set
    End Property

    Public Property QtdeHorasMensal_Sind As Double
        Get
            Return _qtdeHorasMensal_Sind
        End Get
        Set(value As Double)
            _qtdeHorasMensal_Sind = value
        End Set
    End Property

    ''' <summary>
    ''' As with the creation pair, setting UsrAlt_Sind leaves DataAlt_Sind, declared further down,
    ''' untouched.
    ''' </summary>
    Public Property UsrAlt_Sind As String
        Get
            Return _usrAlt_Sind
        End Get
        Set(value As String)
            _usrAlt_Sind = value
        End Set
    End Property

    Public Property AvisoPrevioNovo_Sind As Boolean
        Get
            Return _avisoPrevioNovo_Sind
        End Get
        Set(value As Boolean)
            _avisoPrevioNovo_Sind = value
        End Set
    End Property

    Public Property AvisoPrevioDia_Sind As Boolean
        Get
            Return _avisoPrevioDia_Sind
        End Get
        Set(value As Boolean)
            _avisoPrevioDia_Sind = value
        End Set
    End Property

    Public Property AvisoPrevioIndeniz_Sind As Boolean
        Get
            Return _avisoPrevioIndeniz_Sind
        End Get
        Set(value As Boolean)
            _avisoPrevioIndeniz_Sind = value
        End Set
    End Property

    Public Property AvisoPrevioCompoeInd_Sind As Boolean
        Get
            Return _avisoPrevioCompoeInd_Sind
        End Get
        Set(value As Boolean)
            _avisoPrevioCompoeInd_Sind = value
        End Set
    End Property

    Public Property FeriasConvencao_Sind As Boolean
        Get
            Return _feriasConvencao_Sind
        End Get
        Set(value As Boolean)
            _feriasConvencao_Sind = value
        End Set
    End Property

    Public Property FolhaLicenca_Sind As Boolean
        Get
            Return _folhaLicenca_Sind
        End Get
        Set(value As Boolean)
            _folhaLicenca_Sind = value
        End Set
    End Property

    Public Property ParametroQtde_Sind As Byte
        Get
            Return _parametroQtde_Sind
        End Get
        Set(value As Byte)
            _parametroQtde_Sind = value
        End Set
    End Property

    Public Property TrctPortaria_Sind As Boolean
        Get
            Return _trctPortaria_Sind
        End Get
        Set(value As Boolean)
            _trctPortaria_Sind = value
        End Set
    End Property

    Public Property MediaHoraExtraQtde_Sind As Boolean
        Get
            Return _mediaHoraExtraQtde_Sind
        End Get
        Set(value As Boolean)
            _mediaHoraExtraQtde_Sind = value
        End Set
    End Property

    Public Property MediasAvisoPrevioSeparado_Sind As Boolean
        Get
            Return _mediasAvisoPrevioSeparado_Sind
        End Get
        Set(value As Boolean)
            _mediasAvisoPrevioSeparado_Sind = value
        End Set
    End Property

    Public Property QtdeMesesAvisoPrevio_Sind As Double
        Get
            Return _qtdeMesesAvisoPrevio_Sind
        End Get
        Set(value As Double)
            _qtdeMesesAvisoPrevio_Sind = value
        End Set
    End Property

    Public Property TarefaBaseHoraExtra_Sind As Byte
        Get
            Return _tarefaBaseHoraExtra_Sind
        End Get
        Set(value As Byte)
            _tarefaBaseHoraExtra_Sind = value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands back the stored string reference; strings are immutable, so a caller cannot
    ''' change the field through the returned value.
    ''' </summary>
    Public Property StrConsPD_Ass As String
        Get
            Return _strConsPD_Ass
        End Get
        Set(value As String)
            _strConsPD_Ass = value
        End Set
    End Property

    Public Property StrConsPD_Ins As String
        Get
            Return _strConsPD_Ins
        End Get
        Set(value As String)
            _strConsPD_Ins = value
        End Set
    End Property

    Public Property StrConsPD_Per As String
        Get
            Return _strConsPD_Per
        End Get
        Set(value As String)
            _strConsPD_Per = value
        End Set
    End Property

    Public Property StrConsPD_Faltas As String
        Get
            Return _strConsPD_Faltas
        End Get
        Set(value As String)
            _strConsPD_Faltas = value
        End Set
    End Property

    Public Property StrConsPD_FaltasAtras As String
        Get
            Return _strConsPD_FaltasAtras
        End Get
        Set(value As String)
            _strConsPD_FaltasAtras = value
        End Set
    End Property

    Public Property StrConsPD_FaltasDSR As String
        Get
            Return _strConsPD_FaltasDSR
        End Get
        Set(value As String)
            _strConsPD_FaltasDSR = value
        End Set
    End Property

    Public Property StrConsPD_Refeicao As String
        Get
            Return _strConsPD_Refeicao
        End Get
        Set(value As String)
            _strConsPD_Refeicao = value
        End Set
    End Property

    ''' <summary>
    ''' No range check applies here, so a negative or very large month count is stored as given.
    ''' </summary>
    Public Property IntMesesEstabMatern As Integer
        Get
            Return _intMesesEstabMatern
        End Get
        Set(value As Integer)
            _intMesesEstabMatern = value
        End Set
    End Property

    ''' <summary>
    ''' This property pairs with UsrAlt_Sind only by name, even though it sits apart from it in the
    ''' list; the two are set independently.
    ''' </summary>
    Public Property DataAlt_Sind As Date
        Get
            Return _dataAlt_Sind
        End Get
        Set(value As Date)
            _dataAlt_Sind = value
        End Set
    End Property

    Public Property AvisoIndenizIntegralAcordo_Sind As Boolean
        Get
            Return _avisoIndenizIntegralAcordo_Sind
        End Get
        Set(value As Boolean)
            _avisoIndenizIntegralAcordo_Sind = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field starts with a capital letter, unlike the others; Visual Basic names ignore
    ''' case, so any new field that differs from it only in case would clash.
    ''' </summary>
    Public Property RemuneracaoUmTercoFer_Sind As Boolean
        Get
            Return _RemuneracaoUmTercoFer_Sind
        End Get
        Set(value As Boolean)
            _RemuneracaoUmTercoFer_Sind = value
        End Set
    End Property
#End Region


End Class
