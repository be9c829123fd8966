' Holds one record of the manifest table as a mutable in-memory object, with one protected backing
' field per column and one Overridable property that reads and writes it. An instance is filled in
' one of two ways: the parameterless constructor leaves every field at its type default, and the
' full constructor routes each argument through the matching property setter. Several fields are
' nullable but their properties are not, so each such getter unwraps with .Value and throws when
' nothing was stored yet. ColumnNames creates a column-name object lazily and caches it on the
' instance. The AutoDual attribute makes the class visible to COM through a generated dual class
' interface.
Option Strict On
Option Explicit On

''' <summary>
''' Data object class that maps the 'ManifestoEletronico' table.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ManifestoEletronicoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' The fields are Protected rather than Private, so a derived class can read or write them
    ''' directly and skip the Overridable properties. That is also the only way to put a nullable
    ''' field back to Nothing, because every property setter takes a non-nullable value.
    ''' </summary>
    Protected _Empresa_me As Int16
    Protected _Num_me As Integer
    Protected _NumMDFe_me As String
    Protected _DataEmis_me As Date
    ''' <summary>
    ''' Nullable storage behind a non-nullable property. After the parameterless constructor this
    ''' holds Nothing, and reading DataViagem_me then throws InvalidOperationException. After any
    ''' assignment through the property or the full constructor it holds a value.
    ''' </summary>
    Protected _DataViagem_me As Date?
    Protected _NumMnf_me As Integer
    Protected _Serie_me As String
    Protected _TipoEmitente_me As Byte
    ''' <summary>
    ''' Same pattern as _DataViagem_me. Byte? starts as Nothing, so TipoTransportador_me may be read
    ''' only after it has been set at least once.
    ''' </summary>
    Protected _TipoTransportador_me As Byte?
    Protected _UFDescarregamento_me As String
    Protected _CodNacaoDescarregamento_me As String
    Protected _UFEmitente_me As String
    Protected _CodNacaoEmitente_me As String
    Protected _NumBrrLogBrr_me As Integer
    Protected _NumLogrLogBrr_me As Integer
    Protected _NumEnd_me As String
    Protected _Compl_me As String
    Protected _CNPJ_me As String
    Protected _TipoPes_me As Byte
    Protected _InscrEst_me As String
    Protected _RNTRC_me As String
    Protected _CodAgendPorto_me As String
    Protected _CodigoInternoVeiculo_me As String
    Protected _PlacaVeiculo_me As String
    Protected _RenavanVeiculo_me As String
    Protected _TaraVeiculo_me As Integer
    ''' <summary>
    ''' The two vehicle capacity fields are both Integer? and follow the nullable pattern. The tare
    ''' weight just above is a plain Integer and so reads as 0 when never set, instead of throwing.
    ''' </summary>
    Protected _CapacidadeKGVeiculo_me As Integer?
    Protected _CapacidadeM3Veiculo_me As Integer?
    Protected _TipoCarroceria_me As String
    Protected _TipoRodado_me As String
    ''' <summary>
    ''' A Boolean field reads as False until it is assigned.
    ''' </summary>
    Protected _ProprietarioNaoEhEmitente_me As Boolean
    Protected _RNTRCProprietario_me As String
    Protected _TipoProprietario_me As Byte?
    Protected _CodPesProprietario_me As Integer?
    Protected _ChaveMDFe_me As String
    Protected _Situacao_me As Byte
    Protected _TotalNFe_me As Int16
    ''' <summary>
    ''' The total value and, further down, the total cargo weight are stored as Double. They are
    ''' binary approximations, so adding 0.1 and 0.2 gives 0.30000000000000004, and an exact
    ''' equality test on these values can fail.
    ''' </summary>
    Protected _ValorTotalMDFe_me As Double
    Protected _CodigoUnidadeMedida_me As String
    Protected _PesoTotalCarga_me As Double
    Protected _InfoAdicionaisFisco_me As String
    Protected _InfoAdicionaisContribuinte_me As String
    Protected _XML_me As String
    ''' <summary>
    ''' Non-nullable Date fields such as this one and _DataEmis_me read as DateTime.MinValue when
    ''' never assigned. Unlike the nullable date they do not throw, so an unset date looks like a
    ''' real value.
    ''' </summary>
    Protected _DataCadastro_me As Date
    Protected _UsrCad_me As String
    Protected _IdRegistro_me As String
    ''' <summary>
    ''' The reception code, the environment type and the batch number below are each nullable. None
    ''' of them can be read through its property before it is written.
    ''' </summary>
    Protected _CodigoOrgaoRecepcao_me As Byte?
    Protected _TipoAmbiente_me As Byte?
    Protected _TipoEvento_me As String
    Protected _ReciboEntrega_me As String
    Protected _ObsMDFe_me As String
    Protected _NumLote_me As Integer?
    Protected _UFVeiculo_me As String
    Protected _CodNacaoVeiculo_me As String
    Protected _JustificativaCancelamento_me As String
    Protected _ReciboEntregaEvento_me As String
    Protected _UFCarregamento_me As String
    Protected _CodNacaoCarregamento_me As String
    Protected _ProtocoloAutorizacao_me As String
    Protected _CategoriaCombVeicular_me As String
    Protected _CodigoInternoVeiculoReboque_me As String
    Protected _PlacaVeiculoReboque_me As String
    Protected _RenavanVeiculoReboque_me As String
    ''' <summary>
    ''' All of the trailer fields from here to _CapacidadeM3VeiculoReboque_me are nullable Integers.
    ''' The trailer string fields below them are plain and read as Nothing when unset.
    ''' </summary>
    Protected _TaraVeiculoReboque_me As Integer?
    Protected _CapacidadeKGVeiculoReboque_me As Integer?
    Protected _CapacidadeM3VeiculoReboque_me As Integer?
    Protected _UFVeiculoReboque_me As String
    Protected _TipoCarroceriaReboque_me As String

#Region " Constructors "

    ''' <summary>
    ''' Creates a new <see cref="ManifestoEletronicoInfo"/> instance.
    ''' </summary>
    Public Sub New()
    End Sub 'New

    ''' <summary>
    ''' Creates a new <see cref="ManifestoEletronicoInfo"/> instance.
    ''' </summary>
    Public Sub New( _
            ByVal Empresa_me As Int16, _
            ByVal Num_me As Integer, _
            ByVal NumMDFe_me As String, _
            ByVal DataEmis_me As Date, _
            ByVal DataViagem_me As Date, _
            ByVal NumMnf_me As Integer, _
            ByVal Serie_me As String, _
            ByVal TipoEmitente_me As Byte, _
            ByVal TipoTransportador_me As Byte, _
            ByVal UFDescarregamento_me As String, _
            ByVal CodNacaoDescarregamento_me As String, _
            ByVal UFEmitente_me As String, _
            ByVal CodNacaoEmitente_me As String, _
            ByVal NumBrrLogBrr_me As Integer, _
            ByVal NumLogrLogBrr_me As Integer, _
            ByVal NumEnd_me As String, _
            ByVal Compl_me As String, _
            ByVal CNPJ_me As String, _
            ByVal TipoPes_me As Byte, _
            ByVal InscrEst_me As String, _
            ByVal RNTRC_me As String, _
            ByVal CodAgendPorto_me As String, _
            ByVal CodigoInternoVeiculo_me As String, _
            ByVal PlacaVeiculo_me As String, _
            ByVal RenavanVeiculo_me As String, _
            ByVal TaraVeiculo_me As Integer, _
            ByVal CapacidadeKGVeiculo_me As Integer, _
            ByVal CapacidadeM3Veiculo_me As Integer, _
            ByVal TipoCarroceria_me As String, _
            ByVal TipoRodado_me As String, _
            ByVal ProprietarioNaoEhEmitente_me As Boolean, _
            ByVal RNTRCProprietario_me As String, _
            ByVal TipoProprietario_me As Byte, _
            ByVal CodPesProprietario_me As Integer, _
            ByVal ChaveMDFe_me As String, _
            ByVal Situacao_me As Byte, _
            ByVal TotalNFe_me As Int16, _
            ByVal ValorTotalMDFe_me As Double, _
            ByVal CodigoUnidadeMedida_me As String, _
            ByVal PesoTotalCarga_me As Double, _
            ByVal InfoAdicionaisFisco_me As String, _
            ByVal InfoAdicionaisContribuinte_me As String, _
            ByVal XML_me As String, _
            ByVal DataCadastro_me As Date, _
            ByVal UsrCad_me As String, _
            ByVal IdRegistro_me As String, _
            ByVal CodigoOrgaoRecepcao_me As Byte, _
            ByVal TipoAmbiente_me As Byte, _
            ByVal TipoEvento_me As String, _
            ByVal ReciboEntrega_me As String, _
            ByVal ObsMDFe_me As String, _
            ByVal NumLote_me As Integer, _
            ByVal UFVeiculo_me As String, _
            ByVal CodNacaoVeiculo_me As String, _
            ByVal JustificativaCancelamento_me As String, _
            ByVal ReciboEntregaEvento_me As String, _
            ByVal UFCarregamento_me As String, _
            ByVal CodNacaoCarregamento_me As String, _
            ByVal ProtocoloAutorizacao_me As String, _
            ByVal CategoriaCombVeicular_me As String, _
            ByVal CodigoInternoVeiculoReboque_me As String, _
            ByVal PlacaVeiculoReboque_me As String, _
            ByVal RenavanVeiculoReboque_me As String, _
            ByVal TaraVeiculoReboque_me As Integer, _
            ByVal CapacidadeKGVeiculoReboque_me As Integer, _
            ByVal CapacidadeM3VeiculoReboque_me As Integer, _
            ByVal UFVeiculoReboque_me As String, _
            ByVal TipoCarroceriaReboque_me As String)

        ' Me. is required on every line in this block, because each parameter has exactly the same
        ' name as a property. Without it the parameter would be assigned to itself and the object
        ' would stay at its defaults. Each assignment calls an Overridable setter, so an override
        ' in a derived class runs here before that class's own constructor code has run.
        Me.Empresa_me = Empresa_me
        Me.Num_me = Num_me
        Me.NumMDFe_me = NumMDFe_me
        Me.DataEmis_me = DataEmis_me
        ' The parameter is a plain Date, so the nullable field always holds a value after this
        ' constructor. DataViagem_me is safe to read on an instance built this way.
        Me.DataViagem_me = DataViagem_me
        Me.NumMnf_me = NumMnf_me
        Me.Serie_me = Serie_me
        Me.TipoEmitente_me = TipoEmitente_me
        ' TipoTransportador_me has no way to be left empty through this constructor either.
        ' Passing 0 stores a Byte? whose HasValue is True and whose Value is 0; it does not store
        ' Nothing.
        Me.TipoTransportador_me = TipoTransportador_me
        Me.UFDescarregamento_me = UFDescarregamento_me
        Me.CodNacaoDescarregamento_me = CodNacaoDescarregamento_me
        Me.UFEmitente_me = UFEmitente_me
        Me.CodNacaoEmitente_me = CodNacaoEmitente_me
        Me.NumBrrLogBrr_me = NumBrrLogBrr_me
        Me.NumLogrLogBrr_me = NumLogrLogBrr_me
        Me.NumEnd_me = NumEnd_me
        Me.Compl_me = Compl_me
        Me.CNPJ_me = CNPJ_me
        Me.TipoPes_me = TipoPes_me
        Me.InscrEst_me = InscrEst_me
        Me.RNTRC_me = RNTRC_me
        Me.CodAgendPorto_me = CodAgendPorto_me
        Me.CodigoInternoVeiculo_me = CodigoInternoVeiculo_me
        Me.PlacaVeiculo_me = PlacaVeiculo_me
        Me.RenavanVeiculo_me = RenavanVeiculo_me
        Me.TaraVeiculo_me = TaraVeiculo_me
        ' Both capacities receive an Integer here. For example, 12000 and 0 become Integer? values
        ' that both have HasValue True.
        Me.CapacidadeKGVeiculo_me = CapacidadeKGVeiculo_me
        Me.CapacidadeM3Veiculo_me = CapacidadeM3Veiculo_me
        Me.TipoCarroceria_me = TipoCarroceria_me
        Me.TipoRodado_me = TipoRodado_me
        Me.ProprietarioNaoEhEmitente_me = ProprietarioNaoEhEmitente_me
        Me.RNTRCProprietario_me = RNTRCProprietario_me
        ' The owner type and the owner code (next line) become non-empty nullables here, even when
        ' the owner flag passed two lines earlier is False.
        Me.TipoProprietario_me = TipoProprietario_me
        Me.CodPesProprietario_me = CodPesProprietario_me
        Me.ChaveMDFe_me = ChaveMDFe_me
        Me.Situacao_me = Situacao_me
        Me.TotalNFe_me = TotalNFe_me
        Me.ValorTotalMDFe_me = ValorTotalMDFe_me
        Me.CodigoUnidadeMedida_me = CodigoUnidadeMedida_me
        Me.PesoTotalCarga_me = PesoTotalCarga_me
        Me.InfoAdicionaisFisco_me = InfoAdicionaisFisco_me
        Me.InfoAdicionaisContribuinte_me = InfoAdicionaisContribuinte_me
        Me.XML_me = XML_me
        Me.DataCadastro_me = DataCadastro_me
        Me.UsrCad_me = UsrCad_me
        Me.IdRegistro_me = IdRegistro_me
        ' The reception code, the environment and, later, the batch number always have values
        ' after this constructor, so their getters cannot throw on an instance created this way.
        Me.CodigoOrgaoRecepcao_me = CodigoOrgaoRecepcao_me
        Me.TipoAmbiente_me = TipoAmbiente_me
        Me.TipoEvento_me = TipoEvento_me
        Me.ReciboEntrega_me = ReciboEntrega_me
        Me.ObsMDFe_me = ObsMDFe_me
        ' A batch number of 0 is stored as a real value, not as an absent one.
        Me.NumLote_me = NumLote_me
        Me.UFVeiculo_me = UFVeiculo_me
        Me.CodNacaoVeiculo_me = CodNacaoVeiculo_me
        Me.JustificativaCancelamento_me = JustificativaCancelamento_me
        Me.ReciboEntregaEvento_me = ReciboEntregaEvento_me
        Me.UFCarregamento_me = UFCarregamento_me
        Me.CodNacaoCarregamento_me = CodNacaoCarregamento_me
        Me.ProtocoloAutorizacao_me = ProtocoloAutorizacao_me
        Me.CategoriaCombVeicular_me = CategoriaCombVeicular_me
        Me.CodigoInternoVeiculoReboque_me = CodigoInternoVeiculoReboque_me
        Me.PlacaVeiculoReboque_me = PlacaVeiculoReboque_me
        Me.RenavanVeiculoReboque_me = RenavanVeiculoReboque_me
        ' The three trailer numbers are plain Integer parameters, so each trailer nullable gets a
        ' value here, 0 included.
        Me.TaraVeiculoReboque_me = TaraVeiculoReboque_me
        Me.CapacidadeKGVeiculoReboque_me = CapacidadeKGVeiculoReboque_me
        Me.CapacidadeM3VeiculoReboque_me = CapacidadeM3VeiculoReboque_me
        Me.UFVeiculoReboque_me = UFVeiculoReboque_me
        Me.TipoCarroceriaReboque_me = TipoCarroceriaReboque_me
    End Sub 'New

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Int16 holds values from -32768 to 32767. A caller that converts a wider Integer with CShort
    ''' gets an OverflowException outside that range.
    ''' </summary>
    Public Overridable Property Empresa_me() As Int16
        Get
            Return Me._Empresa_me
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_me = Value
        End Set
    End Property

    Public Overridable Property Num_me() As Integer
        Get
            Return Me._Num_me
        End Get
        Set(ByVal Value As Integer)
            Me._Num_me = Value
        End Set
    End Property

    Public Overridable Property NumMDFe_me() As String
        Get
            Return Me._NumMDFe_me
        End Get
        Set(ByVal Value As String)
            Me._NumMDFe_me = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored Date as is, so DateTime.MinValue comes back when the property
    ''' was never set.
    ''' </summary>
    Public Overridable Property DataEmis_me() As Date
        Get
            Return Me._DataEmis_me
        End Get
        Set(ByVal Value As Date)
            Me._DataEmis_me = Value
        End Set
    End Property

    Public Overridable Property DataViagem_me() As Date
        Get
            ' .Value throws InvalidOperationException when _DataViagem_me is Nothing. For example,
            ' New ManifestoEletronicoInfo() followed by reading DataViagem_me fails, while the
            ' same read after DataViagem_me = Today succeeds.
            Return Me._DataViagem_me.Value
        End Get
        Set(ByVal Value As Date)
            ' The plain Date is widened to Date? on assignment, so after this line the field
            ' always has a value.
            Me._DataViagem_me = Value
        End Set
    End Property

    Public Overridable Property NumMnf_me() As Integer
        Get
            Return Me._NumMnf_me
        End Get
        Set(ByVal Value As Integer)
            Me._NumMnf_me = Value
        End Set
    End Property

    Public Overridable Property Serie_me() As String
        Get
            Return Me._Serie_me
        End Get
        Set(ByVal Value As String)
            Me._Serie_me = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 to 255. This non-nullable type field reads as 0 until it is assigned.
    ''' </summary>
    Public Overridable Property TipoEmitente_me() As Byte
        Get
            Return Me._TipoEmitente_me
        End Get
        Set(ByVal Value As Byte)
            Me._TipoEmitente_me = Value
        End Set
    End Property

    Public Overridable Property TipoTransportador_me() As Byte
        Get
            ' This getter unwraps in the same way as DataViagem_me and throws while the field is
            ' Nothing.
            Return Me._TipoTransportador_me.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoTransportador_me = Value
        End Set
    End Property

    Public Overridable Property UFDescarregamento_me() As String
        Get
            Return Me._UFDescarregamento_me
        End Get
        Set(ByVal Value As String)
            Me._UFDescarregamento_me = Value
        End Set
    End Property

    Public Overridable Property CodNacaoDescarregamento_me() As String
        Get
            Return Me._CodNacaoDescarregamento_me
        End Get
        Set(ByVal Value As String)
            Me._CodNacaoDescarregamento_me = Value
        End Set
    End Property

    Public Overridable Property UFEmitente_me() As String
        Get
            Return Me._UFEmitente_me
        End Get
        Set(ByVal Value As String)
            Me._UFEmitente_me = Value
        End Set
    End Property

    Public Overridable Property CodNacaoEmitente_me() As String
        Get
            Return Me._CodNacaoEmitente_me
        End Get
        Set(ByVal Value As String)
            Me._CodNacaoEmitente_me = Value
        End Set
    End Property

    Public Overridable Property NumBrrLogBrr_me() As Integer
        Get
            Return Me._NumBrrLogBrr_me
        End Get
        Set(ByVal Value As Integer)
            Me._NumBrrLogBrr_me = Value
        End Set
    End Property

    Public Overridable Property NumLogrLogBrr_me() As Integer
        Get
            Return Me._NumLogrLogBrr_me
        End Get
        Set(ByVal Value As Integer)
            Me._NumLogrLogBrr_me = Value
        End Set
    End Property

    Public Overridable Property NumEnd_me() As String
        Get
            Return Me._NumEnd_me
        End Get
        Set(ByVal Value As String)
            Me._NumEnd_me = Value
        End Set
    End Property

    Public Overridable Property Compl_me() As String
        Get
            Return Me._Compl_me
        End Get
        Set(ByVal Value As String)
            Me._Compl_me = Value
        End Set
    End Property

    Public Overridable Property CNPJ_me() As String
        Get
            Return Me._CNPJ_me
        End Get
        Set(ByVal Value As String)
            Me._CNPJ_me = Value
        End Set
    End Property

    Public Overridable Property TipoPes_me() As Byte
        Get
            Return Me._TipoPes_me
        End Get
        Set(ByVal Value As Byte)
            Me._TipoPes_me = Value
        End Set
    End Property

    Public Overridable Property InscrEst_me() As String
        Get
            Return Me._InscrEst_me
        End Get
        Set(ByVal Value As String)
            Me._InscrEst_me = Value
        End Set
    End Property

    Public Overridable Property RNTRC_me() As String
        Get
            Return Me._RNTRC_me
        End Get
        Set(ByVal Value As String)
            Me._RNTRC_me = Value
        End Set
    End Property

    Public Overridable Property CodAgendPorto_me() As String
        Get
            Return Me._CodAgendPorto_me
        End Get
        Set(ByVal Value As String)
            Me._CodAgendPorto_me = Value
        End Set
    End Property

    Public Overridable Property CodigoInternoVeiculo_me() As String
        Get
            Return Me._CodigoInternoVeiculo_me
        End Get
        Set(ByVal Value As String)
            Me._CodigoInternoVeiculo_me = Value
        End Set
    End Property

    Public Overridable Property PlacaVeiculo_me() As String
        Get
            Return Me._PlacaVeiculo_me
        End Get
        Set(ByVal Value As String)
            Me._PlacaVeiculo_me = Value
        End Set
    End Property

    Public Overridable Property RenavanVeiculo_me() As String
        Get
            Return Me._RenavanVeiculo_me
        End Get
        Set(ByVal Value As String)
            Me._RenavanVeiculo_me = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Integer, so an unset tare weight reads as 0 and does not throw.
    ''' </summary>
    Public Overridable Property TaraVeiculo_me() As Integer
        Get
            Return Me._TaraVeiculo_me
        End Get
        Set(ByVal Value As Integer)
            Me._TaraVeiculo_me = Value
        End Set
    End Property

    Public Overridable Property CapacidadeKGVeiculo_me() As Integer
        Get
            ' This getter throws while _CapacidadeKGVeiculo_me is Nothing, which is the case after
            ' the parameterless constructor until the setter runs.
            Return Me._CapacidadeKGVeiculo_me.Value
        End Get
        Set(ByVal Value As Integer)
            Me._CapacidadeKGVeiculo_me = Value
        End Set
    End Property

    Public Overridable Property CapacidadeM3Veiculo_me() As Integer
        Get
            ' Same rule for the volume capacity. Setting the property to 0 makes later reads
            ' return 0.
            Return Me._CapacidadeM3Veiculo_me.Value
        End Get
        Set(ByVal Value As Integer)
            Me._CapacidadeM3Veiculo_me = Value
        End Set
    End Property

    Public Overridable Property TipoCarroceria_me() As String
        Get
            Return Me._TipoCarroceria_me
        End Get
        Set(ByVal Value As String)
            Me._TipoCarroceria_me = Value
        End Set
    End Property

    Public Overridable Property TipoRodado_me() As String
        Get
            Return Me._TipoRodado_me
        End Get
        Set(ByVal Value As String)
            Me._TipoRodado_me = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores only the flag. Nothing in this class checks it against the owner fields below, which
    ''' can be set whatever its value.
    ''' </summary>
    Public Overridable Property ProprietarioNaoEhEmitente_me() As Boolean
        Get
            Return Me._ProprietarioNaoEhEmitente_me
        End Get
        Set(ByVal Value As Boolean)
            Me._ProprietarioNaoEhEmitente_me = Value
        End Set
    End Property

    Public Overridable Property RNTRCProprietario_me() As String
        Get
            Return Me._RNTRCProprietario_me
        End Get
        Set(ByVal Value As String)
            Me._RNTRCProprietario_me = Value
        End Set
    End Property

    Public Overridable Property TipoProprietario_me() As Byte
        Get
            ' This getter throws on Nothing, whatever ProprietarioNaoEhEmitente_me holds.
            Return Me._TipoProprietario_me.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoProprietario_me = Value
        End Set
    End Property

    Public Overridable Property CodPesProprietario_me() As Integer
        Get
            ' This read needs a prior write, either through the setter or through the full
            ' constructor.
            Return Me._CodPesProprietario_me.Value
        End Get
        Set(ByVal Value As Integer)
            Me._CodPesProprietario_me = Value
        End Set
    End Property

    Public Overridable Property ChaveMDFe_me() As String
        Get
            Return Me._ChaveMDFe_me
        End Get
        Set(ByVal Value As String)
            Me._ChaveMDFe_me = Value
        End Set
    End Property

    ''' <summary>
    ''' A non-nullable Byte, so an unset status reads as 0.
    ''' </summary>
    Public Overridable Property Situacao_me() As Byte
        Get
            Return Me._Situacao_me
        End Get
        Set(ByVal Value As Byte)
            Me._Situacao_me = Value
        End Set
    End Property

    Public Overridable Property TotalNFe_me() As Int16
        Get
            Return Me._TotalNFe_me
        End Get
        Set(ByVal Value As Int16)
            Me._TotalNFe_me = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter and setter pass the Double through unchanged; no rounding is done here.
    ''' </summary>
    Public Overridable Property ValorTotalMDFe_me() As Double
        Get
            Return Me._ValorTotalMDFe_me
        End Get
        Set(ByVal Value As Double)
            Me._ValorTotalMDFe_me = Value
        End Set
    End Property

    Public Overridable Property CodigoUnidadeMedida_me() As String
        Get
            Return Me._CodigoUnidadeMedida_me
        End Get
        Set(ByVal Value As String)
            Me._CodigoUnidadeMedida_me = Value
        End Set
    End Property

    ''' <summary>
    ''' The weight is stored without any unit conversion. The unit sits in a separate string
    ''' property, and this class does not link the two.
    ''' </summary>
    Public Overridable Property PesoTotalCarga_me() As Double
        Get
            Return Me._PesoTotalCarga_me
        End Get
        Set(ByVal Value As Double)
            Me._PesoTotalCarga_me = Value
        End Set
    End Property

    Public Overridable Property InfoAdicionaisFisco_me() As String
        Get
            Return Me._InfoAdicionaisFisco_me
        End Get
        Set(ByVal Value As String)
            Me._InfoAdicionaisFisco_me = Value
        End Set
    End Property

    Public Overridable Property InfoAdicionaisContribuinte_me() As String
        Get
            Return Me._InfoAdicionaisContribuinte_me
        End Get
        Set(ByVal Value As String)
            Me._InfoAdicionaisContribuinte_me = Value
        End Set
    End Property

    ''' <summary>
    ''' The XML is kept as one string and is not parsed or checked in this class.
    ''' </summary>
    Public Overridable Property XML_me() As String
        Get
            Return Me._XML_me
        End Get
        Set(ByVal Value As String)
            Me._XML_me = Value
        End Set
    End Property

    ''' <summary>
    ''' As with DataEmis_me, an unset value comes back as DateTime.MinValue.
    ''' </summary>
    Public Overridable Property DataCadastro_me() As Date
        Get
            Return Me._DataCadastro_me
        End Get
        Set(ByVal Value As Date)
            Me._DataCadastro_me = Value
        End Set
    End Property

    Public Overridable Property UsrCad_me() As String
        Get
            Return Me._UsrCad_me
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_me = Value
        End Set
    End Property

    Public Overridable Property IdRegistro_me() As String
        Get
            Return Me._IdRegistro_me
        End Get
        Set(ByVal Value As String)
            Me._IdRegistro_me = Value
        End Set
    End Property

    Public Overridable Property CodigoOrgaoRecepcao_me() As Byte
        Get
            ' This getter throws on Nothing, as on an instance from the parameterless constructor
            ' that never had the code assigned.
            Return Me._CodigoOrgaoRecepcao_me.Value
        End Get
        Set(ByVal Value As Byte)
            Me._CodigoOrgaoRecepcao_me = Value
        End Set
    End Property

    Public Overridable Property TipoAmbiente_me() As Byte
        Get
            ' This read needs the field to have been written first, just as for the reception
            ' code.
            Return Me._TipoAmbiente_me.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoAmbiente_me = Value
        End Set
    End Property

    Public Overridable Property TipoEvento_me() As String
        Get
            Return Me._TipoEvento_me
        End Get
        Set(ByVal Value As String)
            Me._TipoEvento_me = Value
        End Set
    End Property

    Public Overridable Property ReciboEntrega_me() As String
        Get
            Return Me._ReciboEntrega_me
        End Get
        Set(ByVal Value As String)
            Me._ReciboEntrega_me = Value
        End Set
    End Property

    Public Overridable Property ObsMDFe_me() As String
        Get
            Return Me._ObsMDFe_me
        End Get
        Set(ByVal Value As String)
            Me._ObsMDFe_me = Value
        End Set
    End Property

    Public Overridable Property NumLote_me() As Integer
        Get
            ' This getter throws while the batch number is unset. A stored 0 is returned as 0.
            Return Me._NumLote_me.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumLote_me = Value
        End Set
    End Property

    Public Overridable Property UFVeiculo_me() As String
        Get
            Return Me._UFVeiculo_me
        End Get
        Set(ByVal Value As String)
            Me._UFVeiculo_me = Value
        End Set
    End Property

    Public Overridable Property CodNacaoVeiculo_me() As String
        Get
            Return Me._CodNacaoVeiculo_me
        End Get
        Set(ByVal Value As String)
            Me._CodNacaoVeiculo_me = Value
        End Set
    End Property

    Public Overridable Property JustificativaCancelamento_me() As String
        Get
            Return Me._JustificativaCancelamento_me
        End Get
        Set(ByVal Value As String)
            Me._JustificativaCancelamento_me = Value
        End Set
    End Property

    Public Overridable Property ReciboEntregaEvento_me() As String
        Get
            Return Me._ReciboEntregaEvento_me
        End Get
        Set(ByVal Value As String)
            Me._ReciboEntregaEvento_me = Value
        End Set
    End Property

    Public Overridable Property UFCarregamento_me() As String
        Get
            Return Me._UFCarregamento_me
        End Get
        Set(ByVal Value As String)
            Me._UFCarregamento_me = Value
        End Set
    End Property

    Public Overridable Property CodNacaoCarregamento_me() As String
        Get
            Return Me._CodNacaoCarregamento_me
        End Get
        Set(ByVal Value As String)
            Me._CodNacaoCarregamento_me = Value
        End Set
    End Property

    Public Overridable Property ProtocoloAutorizacao_me() As String
        Get
            Return Me._ProtocoloAutorizacao_me
        End Get
        Set(ByVal Value As String)
            Me._ProtocoloAutorizacao_me = Value
        End Set
    End Property

    Public Overridable Property CategoriaCombVeicular_me() As String
        Get
            Return Me._CategoriaCombVeicular_me
        End Get
        Set(ByVal Value As String)
            Me._CategoriaCombVeicular_me = Value
        End Set
    End Property

    Public Overridable Property CodigoInternoVeiculoReboque_me() As String
        Get
            Return Me._CodigoInternoVeiculoReboque_me
        End Get
        Set(ByVal Value As String)
            Me._CodigoInternoVeiculoReboque_me = Value
        End Set
    End Property

    Public Overridable Property PlacaVeiculoReboque_me() As String
        Get
            Return Me._PlacaVeiculoReboque_me
        End Get
        Set(ByVal Value As String)
            Me._PlacaVeiculoReboque_me = Value
        End Set
    End Property

    Public Overridable Property RenavanVeiculoReboque_me() As String
        Get
            Return Me._RenavanVeiculoReboque_me
        End Get
        Set(ByVal Value As String)
            Me._RenavanVeiculoReboque_me = Value
        End Set
    End Property

    Public Overridable Property TaraVeiculoReboque_me() As Integer
        Get
            ' This getter throws on Nothing. A derived class that writes Nothing straight into the
            ' protected field brings the throwing back even after a set.
            Return Me._TaraVeiculoReboque_me.Value
        End Get
        Set(ByVal Value As Integer)
            Me._TaraVeiculoReboque_me = Value
        End Set
    End Property

    Public Overridable Property CapacidadeKGVeiculoReboque_me() As Integer
        Get
            ' The trailer weight capacity follows the same unwrap rule as the truck capacity.
            Return Me._CapacidadeKGVeiculoReboque_me.Value
        End Get
        Set(ByVal Value As Integer)
            Me._CapacidadeKGVeiculoReboque_me = Value
        End Set
    End Property

    Public Overridable Property CapacidadeM3VeiculoReboque_me() As Integer
        Get
            ' This read needs a prior write, through either this setter or the full constructor.
            Return Me._CapacidadeM3VeiculoReboque_me.Value
        End Get
        Set(ByVal Value As Integer)
            Me._CapacidadeM3VeiculoReboque_me = Value
        End Set
    End Property

    Public Overridable Property UFVeiculoReboque_me() As String
        Get
            Return Me._UFVeiculoReboque_me
        End Get
        Set(ByVal Value As String)
            Me._UFVeiculoReboque_me = Value
        End Set
    End Property

    Public Overridable Property TipoCarroceriaReboque_me() As String
        Get
            Return Me._TipoCarroceriaReboque_me
        End Get
        Set(ByVal Value As String)
            Me._TipoCarroceriaReboque_me = Value
        End Set
    End Property

#End Region 'Public Properties

    ''' <summary>
    ''' Holds the cached column-name object; it stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _ManifestoEletronico.ManifestoEletronicoColumnNames

    ''' <summary>
    ''' Gets an object containing the names of the table columns.
    ''' </summary>
    ''' <remarks>
    ''' You can use this object to get a column name.
    ''' </remarks>
    Public Function ColumnNames() As _ManifestoEletronico.ManifestoEletronicoColumnNames

        ' Lazy creation: the first call builds the object and every later call on the same
        ' instance skips this branch.
        If Me._ColumnNames Is Nothing Then
            Me._ColumnNames = New _ManifestoEletronico.ManifestoEletronicoColumnNames()
        End If
        ' The same cached object is returned on each call, so two calls on one instance give
        ' references that compare equal with Is.
        Return Me._ColumnNames
    End Function 'ColumnNames

End Class 'ManifestoEletronicoInfo
