' Carries one Pix charge record as plain data: identifiers and revision, the issuing company,
' bank, account and key, creation, due and calculation dates, payment and payer details,
' cancellation details, QR code image and copy-paste code, JSON texts and totals. Each of the
' thirty-two values sits in a Protected field behind an Overridable property whose setter only
' stores, so nothing is validated or derived here. Objects come either from the empty constructor,
' which leaves fields at their type defaults, or from the full constructor, which pushes every
' argument through the setters. ColumnNames hands out one cached PixTransacaoCobColumnNames object
' per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual makes COM interop generate a dual class interface from the public members, inherited
''' ones included, in declaration order. Inserting, removing or reordering members changes that
''' layout for early-bound COM clients, so new members are best added at the end.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PixTransacaoCobInfo
    Inherits Info
#Region " _Id_Ptc (long) "
    ''' <summary>
    ''' Fields are Protected, not Private, so a derived class can read or write the stored value
    ''' directly and bypass any override of the matching property.
    ''' </summary>
    Protected _Id_Ptc As Long
    ''' <summary>
    ''' Identificador no banco.
    ''' </summary>    
    Public Overridable Property Id_Ptc() As Long
        Get
            Return _Id_Ptc
        End Get
        Set(ByVal Value As Long)
            _Id_Ptc = Value
        End Set
    End Property
#End Region
#Region " _Txid_Ptc (string) "
    ''' <summary>
    ''' Plain string with no length or format check; it stays Nothing on a default-constructed
    ''' object until assigned.
    ''' </summary>
    Protected _Txid_Ptc As String
    ''' <summary>
    ''' Identificador da PixTransacaoCob.
    ''' </summary>    
    Public Overridable Property Txid_Ptc() As String
        Get
            Return _Txid_Ptc
        End Get
        Set(ByVal Value As String)
            _Txid_Ptc = Value
        End Set
    End Property
#End Region
#Region " _NumRevisao_Ptc (short) "
    ''' <summary>
    ''' Short holds -32768 to 32767; with Visual Basic's default overflow checking, converting a
    ''' larger Integer or Long in, such as 40000, raises OverflowException rather than wrapping.
    ''' </summary>
    Protected _NumRevisao_Ptc As Short
    ''' <summary>
    ''' Identificador da Revisao.
    ''' </summary>    
    Public Overridable Property NumRevisao_Ptc() As Short
        Get
            Return _NumRevisao_Ptc
        End Get
        Set(ByVal Value As Short)
            _NumRevisao_Ptc = Value
        End Set
    End Property
#End Region
#Region " _EmpresaPixEmissor_ptc (short) "
    ''' <summary>
    ''' EmpresaPixEmissor_ptc and BancoPixEmissor_ptc are Short, while ContaPixEmissor_ptc and
    ''' ChavePixEmissor_ptc are strings, so account and key values keep any leading zeros or
    ''' punctuation exactly as assigned.
    ''' </summary>
    Protected _EmpresaPixEmissor_ptc As Short
    ''' <summary>
    ''' Empresa Pix do Emissor
    ''' </summary>    
    Public Overridable Property EmpresaPixEmissor_ptc() As Short
        Get
            Return _EmpresaPixEmissor_ptc
        End Get
        Set(ByVal Value As Short)
            _EmpresaPixEmissor_ptc = Value
        End Set
    End Property
#End Region
#Region " _BancoPixEmissor_ptc (short) "
    Protected _BancoPixEmissor_ptc As Short
    ''' <summary>
    ''' Banco Pix do Emissor
    ''' </summary>    
    Public Overridable Property BancoPixEmissor_ptc() As Short
        Get
            Return _BancoPixEmissor_ptc
        End Get
        Set(ByVal Value As Short)
            _BancoPixEmissor_ptc = Value
        End Set
    End Property
#End Region
#Region " _ContaPixEmissor_ptc (string) "
    Protected _ContaPixEmissor_ptc As String
    ''' <summary>
    ''' Conta Pix do Emissor
    ''' </summary>    
    Public Overridable Property ContaPixEmissor_ptc() As String
        Get
            Return _ContaPixEmissor_ptc
        End Get
        Set(ByVal Value As String)
            _ContaPixEmissor_ptc = Value
        End Set
    End Property
#End Region
#Region " _ChavePixEmissor_ptc (string) "
    Protected _ChavePixEmissor_ptc As String
    ''' <summary>
    ''' Chave Pix do Emissor
    ''' </summary>    
    Public Overridable Property ChavePixEmissor_ptc() As String
        Get
            Return _ChavePixEmissor_ptc
        End Get
        Set(ByVal Value As String)
            _ChavePixEmissor_ptc = Value
        End Set
    End Property
#End Region
#Region " _UsrCad_ptc (string) "
    ''' <summary>
    ''' Text stored as given; this class never fills it from the current user, so the caller decides
    ''' who is recorded.
    ''' </summary>
    Protected _UsrCad_ptc As String
    ''' <summary>
    ''' Usuário que executou a obrigação
    ''' </summary>    
    Public Overridable Property UsrCad_ptc() As String
        Get
            Return _UsrCad_ptc
        End Get
        Set(ByVal Value As String)
            _UsrCad_ptc = Value
        End Set
    End Property
#End Region
#Region " _DataCriacao_ptc (DateTime) "
    ''' <summary>
    ''' Non-nullable, so an unset value reads back as DateTime.MinValue instead of throwing; callers
    ''' cannot tell an unset date from that value.
    ''' </summary>
    Protected _DataCriacao_ptc As DateTime
    Public Overridable Property DataCriacao_ptc() As DateTime
        Get
            Return _DataCriacao_ptc
        End Get
        Set(ByVal Value As DateTime)
            _DataCriacao_ptc = Value
        End Set
    End Property
#End Region
#Region " _StatusPixCob_Ptc (short) "
    ''' <summary>
    ''' Any Short is accepted; the setter does not restrict it to a known set of status codes, so
    ''' such checks belong to callers.
    ''' </summary>
    Protected _StatusPixCob_Ptc As Short
    ''' <summary>
    ''' Status da transação. E para ATIVA, C para CONCLUIDA e R para REMOVIDA_PELO_USUARIO_RECEBEDOR.
    ''' </summary>    
    Public Overridable Property StatusPixCob_Ptc() As Short
        Get
            Return _StatusPixCob_Ptc
        End Get
        Set(ByVal Value As Short)
            _StatusPixCob_Ptc = Value
        End Set
    End Property
#End Region
#Region " _UrlPayloadLocation_Ptc (string) "
    ''' <summary>
    ''' URL kept as a raw string; nothing here parses it or confirms it is well formed.
    ''' </summary>
    Protected _UrlPayloadLocation_Ptc As String
    Public Overridable Property UrlPayloadLocation_Ptc() As String
        Get
            Return _UrlPayloadLocation_Ptc
        End Get
        Set(ByVal Value As String)
            _UrlPayloadLocation_Ptc = Value
        End Set
    End Property
#End Region
#Region " _JsonRegistro_Ptc (string) "
    ''' <summary>
    ''' JSON is stored as opaque text; this class neither parses nor validates it, so malformed
    ''' content travels unchanged.
    ''' </summary>
    Protected _JsonRegistro_Ptc As String
    ''' <summary>
    ''' Json correspondendo ao que foi registrado no banco
    ''' </summary>    
    Public Overridable Property JsonRegistro_Ptc() As String
        Get
            Return _JsonRegistro_Ptc
        End Get
        Set(ByVal Value As String)
            _JsonRegistro_Ptc = Value
        End Set
    End Property
#End Region
#Region " _Endtoendid_Ptc (string) "
    ''' <summary>
    ''' Endtoendid_Ptc and the payer fields below are plain strings that start as Nothing, which is
    ''' distinct from an empty string.
    ''' </summary>
    Protected _Endtoendid_Ptc As String
    ''' <summary>
    ''' Identificador único de uma transação Cob Instantaneo, Cob Vencimento ou do Pix
    ''' </summary>    
    Public Overridable Property Endtoendid_Ptc() As String
        Get
            Return _Endtoendid_Ptc
        End Get
        Set(ByVal Value As String)
            _Endtoendid_Ptc = Value
        End Set
    End Property
#End Region
#Region " _ValorPago_Ptc (double) "
    ''' <summary>
    ''' Nullable backing field: it stays Nothing until the setter runs, so a derived class can test
    ''' _ValorPago_Ptc.HasValue to tell a never-set value from a real 0.
    ''' </summary>
    Protected _ValorPago_Ptc As Double?
    ''' <summary>
    ''' Valor Pago na Cob Instantanea ou Cob
    ''' </summary>    
    Public Overridable Property ValorPago_Ptc() As Double
        Get
            ' The public type is a plain Double, so this getter unwraps with .Value, which throws
            ' InvalidOperationException while the field is empty. For example, New
            ' PixTransacaoCobInfo().ValorPago_Ptc throws, but after ValorPago_Ptc = 0 it returns
            ' 0.
            Return _ValorPago_Ptc.Value
        End Get
        Set(ByVal Value As Double)
            ' Every assignment yields HasValue = True; no property path resets the field to
            ' Nothing.
            _ValorPago_Ptc = New Double?(Value)
        End Set
    End Property
#End Region
#Region " _DataHoraPagamento_Ptc (DateTime) "
    ''' <summary>
    ''' Same Nullable pattern as ValorPago_Ptc: reading DataHoraPagamento_Ptc before any assignment
    ''' throws InvalidOperationException.
    ''' </summary>
    Protected _DataHoraPagamento_Ptc As DateTime?
    ''' <summary>
    ''' Data e hora de pagamento em Cob Instantanea ou em Cob Vencimento
    ''' </summary>    
    Public Overridable Property DataHoraPagamento_Ptc() As DateTime
        Get
            Return _DataHoraPagamento_Ptc.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataHoraPagamento_Ptc = New DateTime?(Value)
        End Set
    End Property
#End Region
#Region " _InfoPagador_Ptc (string) "
    Protected _InfoPagador_Ptc As String
    ''' <summary>
    ''' Informação do pagador em Cob Instantanea ou em Cob Vencimento
    ''' </summary>    
    Public Overridable Property InfoPagador_Ptc() As String
        Get
            Return _InfoPagador_Ptc
        End Get
        Set(ByVal Value As String)
            _InfoPagador_Ptc = Value
        End Set
    End Property
#End Region
#Region " _CpfCnpjPagador_Ptc (string) "
    ''' <summary>
    ''' Kept as text so leading zeros of CPF/CNPJ numbers survive; no masking, punctuation removal
    ''' or check-digit validation happens here.
    ''' </summary>
    Protected _CpfCnpjPagador_Ptc As String
    ''' <summary>
    ''' CPF/CNPJ do pagador em Cob Instantânea ou em Cob Vencimento
    ''' </summary>    
    Public Overridable Property CpfCnpjPagador_Ptc() As String
        Get
            Return _CpfCnpjPagador_Ptc
        End Get
        Set(ByVal Value As String)
            _CpfCnpjPagador_Ptc = Value
        End Set
    End Property
#End Region
#Region " _NomePagador_Ptc (string) "
    Protected _NomePagador_Ptc As String
    ''' <summary>
    ''' Nome do pagador em Cob Instantânea ou em Cob Vencimento
    ''' </summary>    
    Public Overridable Property NomePagador_Ptc() As String
        Get
            Return _NomePagador_Ptc
        End Get
        Set(ByVal Value As String)
            _NomePagador_Ptc = Value
        End Set
    End Property
#End Region
#Region " _DataCancelamento_Ptc (DateTime) "
    ''' <summary>
    ''' Same Nullable pattern: DataCancelamento_Ptc must be assigned before it is read, otherwise
    ''' the getter throws.
    ''' </summary>
    Protected _DataCancelamento_Ptc As DateTime?
    ''' <summary>
    ''' Data de cancelamento da transação Cob Instantanea ou Cob Vencimento
    ''' </summary>    
    Public Overridable Property DataCancelamento_Ptc() As DateTime
        Get
            Return _DataCancelamento_Ptc.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataCancelamento_Ptc = New DateTime?(Value)
        End Set
    End Property
#End Region
#Region " _UsrCancelamento_Ptc (string) "
    Protected _UsrCancelamento_Ptc As String
    ''' <summary>
    ''' Descrição do usuário que cancelou a transação Cob Instantanea ou Cob Vencimento
    ''' </summary>    
    Public Overridable Property UsrCancelamento_Ptc() As String
        Get
            Return _UsrCancelamento_Ptc
        End Get
        Set(ByVal Value As String)
            _UsrCancelamento_Ptc = Value
        End Set
    End Property
#End Region
#Region " _DataVencimento_Ptc (DateTime) "
    ''' <summary>
    ''' Unlike the payment and cancellation dates, this field is not Nullable, so reading it never
    ''' throws and yields DateTime.MinValue when unset.
    ''' </summary>
    Protected _DataVencimento_Ptc As DateTime
    ''' <summary>
    ''' Data de vencimento da cobrança. 
    ''' </summary>    
    Public Overridable Property DataVencimento_Ptc() As DateTime
        Get
            Return _DataVencimento_Ptc
        End Get
        Set(ByVal Value As DateTime)
            _DataVencimento_Ptc = Value
        End Set
    End Property
#End Region
#Region " _ExpiracaoSegundos_Ptc (long) "
    ''' <summary>
    ''' Stored as a Long exactly as given; this class computes no unit conversion and no link to
    ''' DataVencimento_Ptc.
    ''' </summary>
    Protected _ExpiracaoSegundos_Ptc As Long
    ''' <summary>
    ''' Prazo de vencimento em dias. Pix expira após datavencimento + 30 dias
    ''' </summary>    
    Public Overridable Property ExpiracaoSegundos_Ptc() As Long
        Get
            Return _ExpiracaoSegundos_Ptc
        End Get
        Set(ByVal Value As Long)
            _ExpiracaoSegundos_Ptc = Value
        End Set
    End Property
#End Region
#Region " _ClienteVen_Ptc (int) "
    ''' <summary>
    ''' ClienteVen_Ptc defaults to 0 on an empty object, which cannot be told apart from an assigned
    ''' 0.
    ''' </summary>
    Protected _ClienteVen_Ptc As Int32
    ''' <summary>
    ''' Número do Cliente em uma cobrança Vencimento
    ''' </summary>    
    Public Overridable Property ClienteVen_Ptc() As Int32
        Get
            Return _ClienteVen_Ptc
        End Get
        Set(ByVal Value As Int32)
            _ClienteVen_Ptc = Value
        End Set
    End Property
#End Region
#Region " _DataCriacaoShort_Ptc (DateTime) "
    ''' <summary>
    ''' Kept separately from DataCriacao_ptc; the setter does not strip the time part, so a
    ''' date-only value must be truncated, for example with .Date, before assignment.
    ''' </summary>
    Protected _DataCriacaoShort_Ptc As DateTime
    ''' <summary>
    ''' Data de criação da transação Vencimento
    ''' </summary>    
    Public Overridable Property DataCriacaoShort_Ptc() As DateTime
        Get
            Return _DataCriacaoShort_Ptc
        End Get
        Set(ByVal Value As DateTime)
            _DataCriacaoShort_Ptc = Value
        End Set
    End Property
#End Region
#Region " _QRCodeBase64_Ptc (string) "
    ''' <summary>
    ''' Base64 text is stored as is; nothing here decodes it or checks that it is valid Base64.
    ''' </summary>
    Protected _QRCodeBase64_Ptc As String
    ''' <summary>
    ''' Imagem do Qr code em formato base64
    ''' </summary>    
    Public Overridable Property QRCodeBase64_Ptc() As String
        Get
            Return _QRCodeBase64_Ptc
        End Get
        Set(ByVal Value As String)
            _QRCodeBase64_Ptc = Value
        End Set
    End Property
#End Region
#Region " _ValorTotalCob_Ptc (double) "
    ''' <summary>
    ''' Binary Double, so decimal amounts are approximate: 0.1 + 0.2 gives 0.30000000000000004.
    ''' Totals compared with ValorPago_Ptc therefore need rounding or a tolerance.
    ''' </summary>
    Protected _ValorTotalCob_Ptc As Double
    ''' <summary>
    ''' Valor total da cobrança da transação Cob Instantanea, Cob Vencimento. 
    ''' </summary>    
    Public Overridable Property ValorTotalCob_Ptc() As Double
        Get
            Return _ValorTotalCob_Ptc
        End Get
        Set(ByVal Value As Double)
            _ValorTotalCob_Ptc = Value
        End Set
    End Property
#End Region
#Region " _NumPadraoCob_Ptc (int) "
    Protected _NumPadraoCob_Ptc As Int32
    ''' <summary>
    ''' Número padrão informado na integração USO FUTURO.
    ''' </summary>    
    Public Overridable Property NumPadraoCob_Ptc() As Int32
        Get
            Return _NumPadraoCob_Ptc
        End Get
        Set(ByVal Value As Int32)
            _NumPadraoCob_Ptc = Value
        End Set
    End Property
#End Region
#Region " _DescricaoInfoAdicionais_Ptc (string) "
    Protected _DescricaoInfoAdicionais_Ptc As String
    ''' <summary>
    ''' Lista de informações adicionais em Json
    ''' </summary>    
    Public Overridable Property DescricaoInfoAdicionais_Ptc() As String
        Get
            Return _DescricaoInfoAdicionais_Ptc
        End Get
        Set(ByVal Value As String)
            _DescricaoInfoAdicionais_Ptc = Value
        End Set
    End Property
#End Region
#Region " _PixCopiaCola_Ptc (string) "
    Protected _PixCopiaCola_Ptc As String
    ''' <summary>
    ''' Código chave para pagamento via Pix
    ''' </summary>    
    Public Overridable Property PixCopiaCola_Ptc() As String
        Get
            Return _PixCopiaCola_Ptc
        End Get
        Set(ByVal Value As String)
            _PixCopiaCola_Ptc = Value
        End Set
    End Property
#End Region
#Region " _JsonRetornoPagamento_Ptc (string) "
    ''' <summary>
    ''' Another opaque JSON string, independent of JsonRegistro_Ptc; setting one never changes the
    ''' other.
    ''' </summary>
    Protected _JsonRetornoPagamento_Ptc As String
    ''' <summary>
    ''' JSON retornado em UAU na consulta de pagamentos Cob. Pode ser C para CONCLUIDA ou R para REMOVIDA_PELO_USUARIO_RECEBEDOR
    ''' </summary>    
    Public Overridable Property JsonRetornoPagamento_Ptc() As String
        Get
            Return _JsonRetornoPagamento_Ptc
        End Get
        Set(ByVal Value As String)
            _JsonRetornoPagamento_Ptc = Value
        End Set
    End Property
#End Region
#Region " _DataCalculo_Ptc (DateTime) "
    Protected _DataCalculo_Ptc As DateTime
    ''' <summary>
    ''' Data de pagamento da parcela no calculo de Juros
    ''' </summary>    
    Public Overridable Property DataCalculo_Ptc() As DateTime
        Get
            Return _DataCalculo_Ptc
        End Get
        Set(ByVal Value As DateTime)
            _DataCalculo_Ptc = Value
        End Set
    End Property
#End Region
#Region " _TipoTransacao_Ptc (bool) "
    ''' <summary>
    ''' Boolean, so only two states can be stored in this field.
    ''' </summary>
    Protected _TipoTransacao_Ptc As Boolean
    ''' <summary>
    ''' tipo de transação COB, COBV ou PIX
    ''' </summary>    
    Public Overridable Property TipoTransacao_Ptc() As Boolean
        Get
            Return _TipoTransacao_Ptc
        End Get
        Set(ByVal Value As Boolean)
            _TipoTransacao_Ptc = Value
        End Set
    End Property
#End Region
#Region " Default Constructor "
    ''' <summary>
    ''' Leaves strings Nothing, numbers 0, dates DateTime.MinValue and TipoTransacao_Ptc False. The
    ''' three Nullable fields stay empty, so their getters throw until set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region " Full Constructor "
    ''' <summary>
    ''' Assigns through the properties rather than the fields, so overrides in a derived class run
    ''' during construction. Me. is required because each parameter shares its property's name and
    ''' would otherwise shadow it.
    ''' </summary>
    Public Sub New(ByVal Id_Ptc As Long, ByVal Txid_Ptc As String, ByVal NumRevisao_Ptc As Short, ByVal EmpresaPixEmissor_ptc As Short, ByVal BancoPixEmissor_ptc As Short, ByVal ContaPixEmissor_ptc As String, ByVal ChavePixEmissor_ptc As String, ByVal UsrCad_ptc As String, ByVal DataCriacao_ptc As DateTime, ByVal StatusPixCob_Ptc As Short, ByVal UrlPayloadLocation_Ptc As String, ByVal JsonRegistro_Ptc As String, ByVal Endtoendid_Ptc As String, ByVal ValorPago_Ptc As Double, ByVal DataHoraPagamento_Ptc As DateTime, ByVal InfoPagador_Ptc As String, ByVal CpfCnpjPagador_Ptc As String, ByVal NomePagador_Ptc As String, ByVal DataCancelamento_Ptc As DateTime, ByVal UsrCancelamento_Ptc As String, ByVal DataVencimento_Ptc As DateTime, ByVal ExpiracaoSegundos_Ptc As Long, ByVal ClienteVen_Ptc As Int32, ByVal DataCriacaoShort_Ptc As DateTime, ByVal QRCodeBase64_Ptc As String, ByVal ValorTotalCob_Ptc As Double, ByVal NumPadraoCob_Ptc As Int32, ByVal DescricaoInfoAdicionais_Ptc As String, ByVal PixCopiaCola_Ptc As String, ByVal JsonRetornoPagamento_Ptc As String, ByVal DataCalculo_Ptc As DateTime, ByVal TipoTransacao_Ptc As Boolean)
        Me.Id_Ptc = Id_Ptc
        Me.Txid_Ptc = Txid_Ptc
        Me.NumRevisao_Ptc = NumRevisao_Ptc
        Me.EmpresaPixEmissor_ptc = EmpresaPixEmissor_ptc
        Me.BancoPixEmissor_ptc = BancoPixEmissor_ptc
        Me.ContaPixEmissor_ptc = ContaPixEmissor_ptc
        Me.ChavePixEmissor_ptc = ChavePixEmissor_ptc
        Me.UsrCad_ptc = UsrCad_ptc
        Me.DataCriacao_ptc = DataCriacao_ptc
        Me.StatusPixCob_Ptc = StatusPixCob_Ptc
        Me.UrlPayloadLocation_Ptc = UrlPayloadLocation_Ptc
        Me.JsonRegistro_Ptc = JsonRegistro_Ptc
        Me.Endtoendid_Ptc = Endtoendid_Ptc
        ' From here on the three Nullable-backed properties read back without throwing, since the
        ' setters wrap every argument, even 0 or DateTime.MinValue.
        Me.ValorPago_Ptc = ValorPago_Ptc
        Me.DataHoraPagamento_Ptc = DataHoraPagamento_Ptc
        Me.InfoPagador_Ptc = InfoPagador_Ptc
        Me.CpfCnpjPagador_Ptc = CpfCnpjPagador_Ptc
        Me.NomePagador_Ptc = NomePagador_Ptc
        Me.DataCancelamento_Ptc = DataCancelamento_Ptc
        Me.UsrCancelamento_Ptc = UsrCancelamento_Ptc
        Me.DataVencimento_Ptc = DataVencimento_Ptc
        Me.ExpiracaoSegundos_Ptc = ExpiracaoSegundos_Ptc
        Me.ClienteVen_Ptc = ClienteVen_Ptc
        Me.DataCriacaoShort_Ptc = DataCriacaoShort_Ptc
        Me.QRCodeBase64_Ptc = QRCodeBase64_Ptc
        Me.ValorTotalCob_Ptc = ValorTotalCob_Ptc
        Me.NumPadraoCob_Ptc = NumPadraoCob_Ptc
        Me.DescricaoInfoAdicionais_Ptc = DescricaoInfoAdicionais_Ptc
        Me.PixCopiaCola_Ptc = PixCopiaCola_Ptc
        Me.JsonRetornoPagamento_Ptc = JsonRetornoPagamento_Ptc
        Me.DataCalculo_Ptc = DataCalculo_Ptc
        Me.TipoTransacao_Ptc = TipoTransacao_Ptc
    End Sub
#End Region
#Region " ColumnNames "
    ''' <summary>
    ''' In Visual Basic, a Static local in a non-Shared method is kept per object. Each
    ''' PixTransacaoCobInfo therefore builds its own PixTransacaoCobColumnNames on the first call
    ''' and returns that same object afterwards.
    ''' </summary>
    Public Function ColumnNames() As _PixTransacaoCob.PixTransacaoCobColumnNames
        Static Instance As _PixTransacaoCob.PixTransacaoCobColumnNames
        ' The Static variable starts as Nothing, so this check is what limits construction to the
        ' first call.
        If Instance Is Nothing Then
            Instance = New _PixTransacaoCob.PixTransacaoCobColumnNames()
        End If
        Return Instance
    End Function
#End Region

End Class
