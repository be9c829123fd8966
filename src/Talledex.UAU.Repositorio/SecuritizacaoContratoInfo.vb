' Holds one securitization contract record as a flat set of typed values, each an overridable
' read/write property over a private backing field, paired with the column-name definitions from
' Talledex.UAU.DAL. A record is filled either property by property after the empty constructor, or
' all at once by the full constructor, which passes every value through its property setter. Eight
' backing fields are nullable while their properties expose plain types, so their getters read
' .Value and throw until a value has been stored. ColumnNames builds one column-name object per
' instance on first use and hands back that same object afterwards.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual has COM generate a dual class interface from the public members in declaration order,
''' so adding, removing or reordering members changes that interface for early-bound COM clients;
''' the SuppressMessage only silences code-analysis rule CA1409 and does nothing at run time.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual), _
 System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Interoperability", "CA1409:ComVisibleTypesShouldBeCreatable")> _
Public Class SecuritizacaoContratoInfo

    Inherits Info

#Region "Atributos Privados"

    ''' <summary>
    ''' Non-nullable numeric fields such as this one read as 0 until set, so a record built with the
    ''' empty constructor cannot be told apart from one whose number really is 0.
    ''' </summary>
    Private _Num_sec As Int32
    ''' <summary>
    ''' Nullable storage lets the field hold no value, but the property below exposes plain Byte;
    ''' the field stays Nothing after New() until Anexos_sec is assigned.
    ''' </summary>
    Private _Anexos_sec As Byte?
    Private _Identificador_sec As String
    Private _Descricao_sec As String
    ''' <summary>
    ''' Int16? holds -32768..32767 or no value; it stays Nothing until Empresa_sec is set.
    ''' </summary>
    Private _Empresa_sec As Int16?
    ''' <summary>
    ''' Date fields that are never set hold Date.MinValue (1/1/0001 00:00), and nothing in this
    ''' class treats that as "no date".
    ''' </summary>
    Private _DataEmissao_sec As Date
    Private _QtdePapeis_sec As Int32
    Private _ValorPreco_sec As Double
    ''' <summary>
    ''' Int16 caps the parcel count at 32767; the setter adds no further check.
    ''' </summary>
    Private _QtdeParcela_sec As Int16
    Private _TxJuros_sec As Double
    Private _Retroacao_sec As Int16
    Private _DataPrimeiraParcela_sec As Date
    Private _ValorTarifaAnalise_sec As Double
    Private _TxAdicional_sec As Double
    ''' <summary>
    ''' Stored exactly as given, with no check against the codes listed in the property summary and
    ''' no change of case.
    ''' </summary>
    Private _TipoVenc_sec As String
    Private _Reajuste_sec As String
    ''' <summary>
    ''' This and the next two nullable fields follow the same rule as _Anexos_sec: Nothing until
    ''' their property is assigned.
    ''' </summary>
    Private _Securitizadora_sec As Int32?
    Private _EmissorHipotecario_sec As Int32?
    Private _Banco_sec As Int16?
    Private _UsrCad_sec As String
    Private _DataCad_sec As Date
    ''' <summary>
    ''' Byte accepts 0..255, and the setter stores any of those values, not only the codes named in
    ''' the property summary.
    ''' </summary>
    Private _Amortizacao_sec As Byte
    Private _DataInicioJuros_sec As Date
    Private _Agencia_sec As String
    Private _Conta_sec As String
    Private _TipoJuros_sec As Byte
    Private _DataInicioCorrecao_sec As Date
    ''' <summary>
    ''' Nullable like the other rate below it; reading TxJurosAtraso_sec or TxMulta_sec before
    ''' assignment throws.
    ''' </summary>
    Private _TxJurosAtraso_sec As Double?
    Private _TxMulta_sec As Double?
    ''' <summary>
    ''' Nullable Byte; TipoFluxoPagamento_sec throws on read while this is Nothing.
    ''' </summary>
    Private _TipoFluxoPagamento_sec As Byte?
    ''' <summary>
    ''' String fields here start as Nothing and are stored as given, with no trimming or length
    ''' check.
    ''' </summary>
    Private _ItemProc_sec As String
    Private _CapPgto_sec As String
    Private _CodigoCmf_sec As String
    Private _CapContrato_sec As String
    Private _HistLancFluxoPGTO_sec As String
    Private _HistLancContrato_sec As String
    Private _ObraProc_sec As String
    ''' <summary>
    ''' The three grace-period counts are Int16 and read as 0 when never set.
    ''' </summary>
    Private _CarenciaPrincipal_sec As Int16
    Private _CarenciaJuros_sec As Int16
    Private _CarenciaCorrecao_sec As Int16

#End Region

    ''' <summary>
    ''' Leaves every field at its type default: 0 for numbers, Date.MinValue for dates, Nothing for
    ''' strings and for the eight nullable fields, so the properties backed by nullable fields must
    ''' be assigned before they are read.
    ''' </summary>
    Public Sub New()


    End Sub

    ''' <summary>
    ''' Takes the plain value types rather than their nullable forms, so after this constructor
    ''' every nullable field holds a value and all getters succeed; Integer here is the same type as
    ''' Int32.
    ''' </summary>
    Public Sub New(ByVal Num_sec As Integer, ByVal Anexos_sec As Byte, ByVal Identificador_sec As String, ByVal Descricao_sec As String, _
      ByVal Empresa_sec As Int16, ByVal DataEmissao_sec As Date, ByVal QtdePapeis_sec As Int32, ByVal ValorPreco_sec As Double, _
      ByVal QtdeParcela_sec As Int16, ByVal TxJuros_sec As Double, ByVal Retroacao_sec As Int16, ByVal DataPrimeiraParcela_sec As Date, _
      ByVal ValorTarifaAnalise_sec As Double, ByVal TxAdicional_sec As Double, ByVal TipoVenc_sec As String, ByVal Reajuste_sec As String, _
      ByVal Securitizadora_sec As Int32, ByVal EmissorHipotecario_sec As Int32, ByVal Banco_sec As Int16, ByVal UsrCad_sec As String, _
      ByVal DataCad_sec As Date, ByVal Amortizacao_sec As Byte, ByVal DataInicioJuros_sec As Date, ByVal Agencia_sec As String, ByVal Conta_sec As String, _
      ByVal TipoJuros_sec As Byte, ByVal DataInicioCorrecao_sec As Date, ByVal TxJurosAtraso_sec As Double, ByVal TxMulta_sec As Double, _
      ByVal TipoFluxoPagamento_sec As Byte, ByVal ItemProc_sec As String, ByVal CapPgto_sec As String, ByVal CodigoCmf_sec As String, _
      ByVal CapContrato_sec As String, ByVal HistLancFluxoPGTO_sec As String, ByVal HistLancContrato_sec As String, ByVal ObraProc_sec As String, _
      ByVal CarenciaPrincipal_sec As Int16, ByVal CarenciaJuros_sec As Int16, ByVal CarenciaCorrecao_sec As Int16)


        ' Me. is required because each parameter has the same name as its property; without it the
        ' line would assign the parameter to itself and leave the field at its default. Each value
        ' goes through the Overridable setter, so a derived class overriding a setter runs its
        ' code during construction.
        Me.Num_sec = Num_sec
        ' A Byte argument widens to Byte? in the setter; e.g. passing 0 stores a nullable holding
        ' 0, which is a value, not Nothing.
        Me.Anexos_sec = Anexos_sec
        Me.Identificador_sec = Identificador_sec
        Me.Descricao_sec = Descricao_sec
        Me.Empresa_sec = Empresa_sec
        Me.DataEmissao_sec = DataEmissao_sec
        Me.QtdePapeis_sec = QtdePapeis_sec
        Me.ValorPreco_sec = ValorPreco_sec
        Me.QtdeParcela_sec = QtdeParcela_sec
        Me.TxJuros_sec = TxJuros_sec
        Me.Retroacao_sec = Retroacao_sec
        Me.DataPrimeiraParcela_sec = DataPrimeiraParcela_sec
        Me.ValorTarifaAnalise_sec = ValorTarifaAnalise_sec
        Me.TxAdicional_sec = TxAdicional_sec
        Me.TipoVenc_sec = TipoVenc_sec
        Me.Reajuste_sec = Reajuste_sec
        ' These three nullable-backed values become set here whatever number is passed, including
        ' 0.
        Me.Securitizadora_sec = Securitizadora_sec
        Me.EmissorHipotecario_sec = EmissorHipotecario_sec
        Me.Banco_sec = Banco_sec
        Me.UsrCad_sec = UsrCad_sec
        Me.DataCad_sec = DataCad_sec
        Me.Amortizacao_sec = Amortizacao_sec
        Me.DataInicioJuros_sec = DataInicioJuros_sec
        Me.Agencia_sec = Agencia_sec
        Me.Conta_sec = Conta_sec
        Me.TipoJuros_sec = TipoJuros_sec
        Me.DataInicioCorrecao_sec = DataInicioCorrecao_sec
        ' After this line and the next, both nullable rates hold values, so their getters no
        ' longer throw.
        Me.TxJurosAtraso_sec = TxJurosAtraso_sec
        Me.TxMulta_sec = TxMulta_sec
        Me.TipoFluxoPagamento_sec = TipoFluxoPagamento_sec
        Me.ItemProc_sec = ItemProc_sec
        Me.CapPgto_sec = CapPgto_sec
        Me.CodigoCmf_sec = CodigoCmf_sec
        Me.CapContrato_sec = CapContrato_sec
        Me.HistLancFluxoPGTO_sec = HistLancFluxoPGTO_sec
        Me.HistLancContrato_sec = HistLancContrato_sec
        Me.ObraProc_sec = ObraProc_sec
        Me.CarenciaPrincipal_sec = CarenciaPrincipal_sec
        Me.CarenciaJuros_sec = CarenciaJuros_sec
        Me.CarenciaCorrecao_sec = CarenciaCorrecao_sec

    End Sub

#Region "Atributos de Acesso a Dados - Métodos de Instancia"

    ''' <summary>
    ''' Numero da Securitizacao
    '''</summary>
    Public Overridable Property Num_sec() As Int32
        Get
            ' Returns the stored number or 0 if never set.
            Return Me._Num_sec
        End Get
        Set(ByVal Value As Int32)
            ' No range or uniqueness check; the value is stored as is.
            Me._Num_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Anexos
    '''</summary>
    Public Overridable Property Anexos_sec() As Byte
        Get
            ' .Value throws InvalidOperationException while the field is Nothing; e.g. reading
            ' Anexos_sec right after New() throws, while after Anexos_sec = 2 it returns 2.
            Return Me._Anexos_sec.Value
        End Get
        Set(ByVal Value As Byte)
            ' Byte converts implicitly to Byte?, so once this setter has run the field is never
            ' Nothing again through this class.
            Me._Anexos_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Identificador
    '''</summary>
    Public Overridable Property Identificador_sec() As String
        Get
            Return Me._Identificador_sec
        End Get
        Set(ByVal Value As String)
            Me._Identificador_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Nome da Securitizacao
    '''</summary>
    Public Overridable Property Descricao_sec() As String
        Get
            Return Me._Descricao_sec
        End Get
        Set(ByVal Value As String)
            Me._Descricao_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Empresa
    '''</summary>
    Public Overridable Property Empresa_sec() As Int16
        Get
            ' Throws while _Empresa_sec is Nothing, as for Anexos_sec.
            Return Me._Empresa_sec.Value
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Data da Emissao da Letra Bancaria
    '''</summary>
    Public Overridable Property DataEmissao_sec() As Date
        Get
            ' Returns Date.MinValue if no date was ever stored.
            Return Me._DataEmissao_sec
        End Get
        Set(ByVal Value As Date)
            Me._DataEmissao_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Quantidade de Papeis
    '''</summary>
    Public Overridable Property QtdePapeis_sec() As Int32
        Get
            Return Me._QtdePapeis_sec
        End Get
        Set(ByVal Value As Int32)
            Me._QtdePapeis_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Valor de Cada Papel
    '''</summary>
    Public Overridable Property ValorPreco_sec() As Double
        Get
            Return Me._ValorPreco_sec
        End Get
        Set(ByVal Value As Double)
            Me._ValorPreco_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Quantidade de Parcelas
    '''</summary>
    Public Overridable Property QtdeParcela_sec() As Int16
        Get
            Return Me._QtdeParcela_sec
        End Get
        Set(ByVal Value As Int16)
            Me._QtdeParcela_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Taxa de Juros Real, Indexador e Adicional de Juros. (% ao Mes)
    '''</summary>
    Public Overridable Property TxJuros_sec() As Double
        Get
            ' Returns the number as stored; e.g. 1.5 comes back as 1.5, with no conversion to a
            ' fraction here.
            Return Me._TxJuros_sec
        End Get
        Set(ByVal Value As Double)
            Me._TxJuros_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Meses de Retroacao
    '''</summary>
    Public Overridable Property Retroacao_sec() As Int16
        Get
            Return Me._Retroacao_sec
        End Get
        Set(ByVal Value As Int16)
            Me._Retroacao_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Data da Primeira Parcela
    '''</summary>
    Public Overridable Property DataPrimeiraParcela_sec() As Date
        Get
            Return Me._DataPrimeiraParcela_sec
        End Get
        Set(ByVal Value As Date)
            Me._DataPrimeiraParcela_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Valor da Tarifa de Analise
    '''</summary>
    Public Overridable Property ValorTarifaAnalise_sec() As Double
        Get
            Return Me._ValorTarifaAnalise_sec
        End Get
        Set(ByVal Value As Double)
            Me._ValorTarifaAnalise_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Taxa Adicional de Juros.(% ao Mes)
    '''</summary>
    Public Overridable Property TxAdicional_sec() As Double
        Get
            Return Me._TxAdicional_sec
        End Get
        Set(ByVal Value As Double)
            Me._TxAdicional_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Tipo de Vencimento(F - Fixo/D - Dia Util)
    '''</summary>
    Public Overridable Property TipoVenc_sec() As String
        Get
            ' Returns the code exactly as stored, so "f" and "F" are different values to callers
            ' comparing strings.
            Return Me._TipoVenc_sec
        End Get
        Set(ByVal Value As String)
            Me._TipoVenc_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Indexador de Reajuste (Codigo da Tabela 134 - Indexador)
    '''</summary>
    Public Overridable Property Reajuste_sec() As String
        Get
            Return Me._Reajuste_sec
        End Get
        Set(ByVal Value As String)
            Me._Reajuste_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Securitizadora
    '''</summary>
    Public Overridable Property Securitizadora_sec() As Int32
        Get
            ' Throws until Securitizadora_sec has been assigned at least once.
            Return Me._Securitizadora_sec.Value
        End Get
        Set(ByVal Value As Int32)
            Me._Securitizadora_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Emissor Hipotecario
    '''</summary>
    Public Overridable Property EmissorHipotecario_sec() As Int32
        Get
            ' Throws until EmissorHipotecario_sec has been assigned at least once.
            Return Me._EmissorHipotecario_sec.Value
        End Get
        Set(ByVal Value As Int32)
            Me._EmissorHipotecario_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Banco (Catalogo 107)
    '''</summary>
    Public Overridable Property Banco_sec() As Int16
        Get
            ' Throws until Banco_sec has been assigned at least once.
            Return Me._Banco_sec.Value
        End Get
        Set(ByVal Value As Int16)
            Me._Banco_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Usuario de Cadastro
    '''</summary>
    Public Overridable Property UsrCad_sec() As String
        Get
            Return Me._UsrCad_sec
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Data de Cadastro
    '''</summary>
    Public Overridable Property DataCad_sec() As Date
        Get
            Return Me._DataCad_sec
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Codigo de Validade da letra (0-Inativo/1-Ativo)
    '''</summary>
    Public Overridable Property Amortizacao_sec() As Byte
        Get
            ' May return any value 0..255, since the setter does not restrict it.
            Return Me._Amortizacao_sec
        End Get
        Set(ByVal Value As Byte)
            Me._Amortizacao_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Data de Inicio dos Juros
    '''</summary>
    Public Overridable Property DataInicioJuros_sec() As Date
        Get
            Return Me._DataInicioJuros_sec
        End Get
        Set(ByVal Value As Date)
            Me._DataInicioJuros_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Agencia
    '''</summary>
    Public Overridable Property Agencia_sec() As String
        Get
            Return Me._Agencia_sec
        End Get
        Set(ByVal Value As String)
            Me._Agencia_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Conta
    '''</summary>
    Public Overridable Property Conta_sec() As String
        Get
            Return Me._Conta_sec
        End Get
        Set(ByVal Value As String)
            Me._Conta_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Tipo Juros
    '''</summary>
    Public Overridable Property TipoJuros_sec() As Byte
        Get
            Return Me._TipoJuros_sec
        End Get
        Set(ByVal Value As Byte)
            Me._TipoJuros_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Data de Inicio da Correcao
    '''</summary>
    Public Overridable Property DataInicioCorrecao_sec() As Date
        Get
            Return Me._DataInicioCorrecao_sec
        End Get
        Set(ByVal Value As Date)
            Me._DataInicioCorrecao_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Taxa de Juros de Atraso
    '''</summary>
    Public Overridable Property TxJurosAtraso_sec() As Double
        Get
            ' Throws while _TxJurosAtraso_sec is Nothing.
            Return Me._TxJurosAtraso_sec.Value
        End Get
        Set(ByVal Value As Double)
            Me._TxJurosAtraso_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Taxa de Multa
    '''</summary>
    Public Overridable Property TxMulta_sec() As Double
        Get
            ' Throws while _TxMulta_sec is Nothing.
            Return Me._TxMulta_sec.Value
        End Get
        Set(ByVal Value As Double)
            Me._TxMulta_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Tipo fluxo de pagamento (0-Mensal/1-Semestral)
    '''</summary>
    Public Overridable Property TipoFluxoPagamento_sec() As Byte
        Get
            ' Throws while _TipoFluxoPagamento_sec is Nothing.
            Return Me._TipoFluxoPagamento_sec.Value
        End Get
        Set(ByVal Value As Byte)
            ' Stores any Byte 0..255, not only the codes in the summary.
            Me._TipoFluxoPagamento_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Item do Processo de Controle.
    '''</summary>
    Public Overridable Property ItemProc_sec() As String
        Get
            Return Me._ItemProc_sec
        End Get
        Set(ByVal Value As String)
            Me._ItemProc_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Item do processo de controle para gerar parcelas no contas a pagar
    '''</summary>
    Public Overridable Property CapPgto_sec() As String
        Get
            Return Me._CapPgto_sec
        End Get
        Set(ByVal Value As String)
            Me._CapPgto_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Código da CMF
    '''</summary>
    Public Overridable Property CodigoCmf_sec() As String
        Get
            Return Me._CodigoCmf_sec
        End Get
        Set(ByVal Value As String)
            Me._CodigoCmf_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Item do processo de controle para contas a receber
    '''</summary>
    Public Overridable Property CapContrato_sec() As String
        Get
            Return Me._CapContrato_sec
        End Get
        Set(ByVal Value As String)
            Me._CapContrato_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Historico de lançamento no Contas a Pagar das parcelas do fluxo de pagamento
    '''</summary>
    Public Overridable Property HistLancFluxoPGTO_sec() As String
        Get
            Return Me._HistLancFluxoPGTO_sec
        End Get
        Set(ByVal Value As String)
            Me._HistLancFluxoPGTO_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Histórico de lançamento no Contas a  receber
    '''</summary>
    Public Overridable Property HistLancContrato_sec() As String
        Get
            Return Me._HistLancContrato_sec
        End Get
        Set(ByVal Value As String)
            Me._HistLancContrato_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Obra usada para geração das parcelas do processo de controle
    '''</summary>
    Public Overridable Property ObraProc_sec() As String
        Get
            Return Me._ObraProc_sec
        End Get
        Set(ByVal Value As String)
            Me._ObraProc_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Carência Principal
    '''</summary>
    Public Overridable Property CarenciaPrincipal_sec() As Int16
        Get
            ' Returns 0 when no grace period was set.
            Return Me._CarenciaPrincipal_sec
        End Get
        Set(ByVal Value As Int16)
            Me._CarenciaPrincipal_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Carência Juros
    '''</summary>
    Public Overridable Property CarenciaJuros_sec() As Int16
        Get
            Return Me._CarenciaJuros_sec
        End Get
        Set(ByVal Value As Int16)
            Me._CarenciaJuros_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Carência Correcao
    '''</summary>
    Public Overridable Property CarenciaCorrecao_sec() As Int16
        Get
            Return Me._CarenciaCorrecao_sec
        End Get
        Set(ByVal Value As Int16)
            Me._CarenciaCorrecao_sec = Value
        End Set
    End Property


#End Region

    ' Definição do ColumnNames

    Private coc As _SecuritizacaoContrato.SecuritizacaoContratoColumnNames
    ''' <summary>
    ''' Creates the column-name object on the first call and caches it in coc; later calls on the
    ''' same instance return that cached object, while each separate instance creates its own.
    ''' </summary>
    Public Function ColumnNames() As _SecuritizacaoContrato.SecuritizacaoContratoColumnNames
        ' The Is Nothing test is what keeps creation to the first call; without it every call
        ' would return a new object.
        If coc Is Nothing Then coc = New _SecuritizacaoContrato.SecuritizacaoContratoColumnNames
        Return coc
    End Function

End Class
