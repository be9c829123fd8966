' Holds the data of a generic boleto request (DTOBoletoGenerico) together with nested objects for
' beneficiary, debit account, payer, payer e-mails and guarantor, each marked for COM. The root
' constructor creates every nested object and collection up front, so callers can fill chains such
' as Pagador.Nome or call the Add methods right after construction. Nested objects sit behind
' interface-typed properties whose setters cast to the concrete class, and matching Dto functions
' hand back that same instance typed concretely. The Add methods append to the collections and
' drop empty input.
Imports Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
<ComClass()>
Public Class DTOBoletoGenerico
    Implements IBoletoGenerico
    ''' <summary>
    ''' Each assignment here goes through a property setter, so each nested object is stored by the
    ''' same cast path a caller would use. Since the values are the concrete classes, none of these
    ''' casts can fail.
    ''' </summary>
    Public Sub New()
        Beneficiario = New Beneficiario()
        Debito = New Debito
        Pagador = New Pagador()
        SacadorAvalista = New SacadorAvalista
        Moeda = New Moeda
        Juros = New Juros
        Multa = New Multa
        PosVencimento = New PosVencimento
        RecebimentoDivergente = New RecebimentoDivergente
        Arquivo = New Arquivo
        DadosAuth = New DadosAuth
        InstrucoesCobranca = New List(Of IInstrucao)
        GruposDescontos = New List(Of IGrupoDesconto)
        GruposRateio = New List(Of IGrupoRateio)
        ReciboPagador = New List(Of IReciboPagador)
        ' In VB, _ConfigBanco is the implicit backing field of the auto-property ConfigBanco. Both
        ' lines therefore set the same field, and the dictionary from the next line is the one
        ' kept.
        ConfigBanco = New Dictionary(Of String, String)
        _ConfigBanco = New Dictionary(Of String, String)
    End Sub

#Region "IBoleto"

    Public Property TipoOperacao As Integer Implements IBoletoGenerico.TipoOperacao

    Public Property CodigoBanco As String Implements IBoletoGenerico.CodigoBanco

    Public Property Identificador As String Implements IBoletoGenerico.Identificador

    Private _TipoAmbiente As Integer
    ''' <summary>
    ''' Stored as Integer, so the string round-trips through CInt and CStr. Setting "02" reads back
    ''' as "2", setting Nothing gives "0", and a non-numeric string throws InvalidCastException in
    ''' the setter. Before any set, the getter returns "0".
    ''' </summary>
    Public Property TipoAmbiente As String Implements IBoletoGenerico.TipoAmbiente
        Get
            Return CStr(_TipoAmbiente)
        End Get
        Set(value As String)
            _TipoAmbiente = CInt(value)
        End Set
    End Property

    Private _TipoRegistro As Integer
    ''' <summary>
    ''' Same Integer-backed conversion as TipoAmbiente: a non-numeric value fails on set, and
    ''' leading zeros are lost on read.
    ''' </summary>
    Public Property TipoRegistro As String Implements IBoletoGenerico.TipoRegistro
        Get
            Return CStr(_TipoRegistro)
        End Get
        Set(value As String)
            _TipoRegistro = CInt(value)
        End Set
    End Property

    Public Property TipoCobranca As String Implements IBoletoGenerico.TipoCobranca

    Public Property TipoProduto As String Implements IBoletoGenerico.TipoProduto

    Public Property SubProduto As String Implements IBoletoGenerico.SubProduto

    Private _Beneficiario As Beneficiario
    ''' <summary>
    ''' The setter casts to the concrete Beneficiario. Assigning a different IBeneficiario
    ''' implementation throws InvalidCastException, while Nothing is accepted and leaves the
    ''' property empty. The other nested-object properties below follow the same pattern.
    ''' </summary>
    Public Property Beneficiario As IBeneficiario Implements IBoletoGenerico.Beneficiario
        Get
            Return _Beneficiario
        End Get
        Set(Value As IBeneficiario)
            _Beneficiario = CType(Value, Beneficiario)
        End Set
    End Property
    ''' <summary>
    ''' Returns the same instance as the Beneficiario property, typed as the concrete class so the
    ''' caller needs no cast. Each Dto function below does the same for its property.
    ''' </summary>
    Public Function BeneficiarioDto() As Beneficiario
        Return _Beneficiario
    End Function

    Private _Debito As Debito
    Public Property Debito As IDebito Implements IBoletoGenerico.Debito
        Get
            Return _Debito
        End Get
        Set(Value As IDebito)
            _Debito = CType(Value, Debito)
        End Set
    End Property
    Public Function DebitoDto() As Debito
        Return _Debito
    End Function

    Public Property IdentificadorTituloEmpresa As String Implements IBoletoGenerico.IdentificadorTituloEmpresa

    Public Property UsoBanco As String Implements IBoletoGenerico.UsoBanco

    Public Property TituloAceite As String Implements IBoletoGenerico.TituloAceite

    Private _Pagador As Pagador
    Public Property Pagador As IPagador Implements IBoletoGenerico.Pagador
        Get
            Return _Pagador
        End Get
        Set(Value As IPagador)
            _Pagador = CType(Value, Pagador)
        End Set
    End Property
    Public Function PagadorDto() As Pagador
        Return _Pagador
    End Function

    Private _SacadorAvalista As SacadorAvalista
    Public Property SacadorAvalista As ISacadorAvalista Implements IBoletoGenerico.SacadorAvalista
        Get
            Return _SacadorAvalista
        End Get
        Set(Value As ISacadorAvalista)
            _SacadorAvalista = CType(Value, SacadorAvalista)
        End Set
    End Property
    Public Function SacadorAvalistaDto() As SacadorAvalista
        Return _SacadorAvalista
    End Function
    Public Property TipoCarteiraTitulo As String Implements IBoletoGenerico.TipoCarteiraTitulo

    Private _Moeda As Moeda
    Public Property Moeda As IMoeda Implements IBoletoGenerico.Moeda
        Get
            Return _Moeda
        End Get
        Set(Value As IMoeda)
            _Moeda = CType(Value, Moeda)
        End Set
    End Property
    Public Function MoedaDto() As Moeda
        Return _Moeda
    End Function

    Public Property NossoNumero As String Implements IBoletoGenerico.NossoNumero

    Public Property DigitoVerificadorNossoNumero As String Implements IBoletoGenerico.DigitoVerificadorNossoNumero

    Public Property CodigoBarras As String Implements IBoletoGenerico.CodigoBarras

    Public Property DataVencimento As Date Implements IBoletoGenerico.DataVencimento

    Public Property ValorCobrado As Double Implements IBoletoGenerico.ValorCobrado

    Public Property SeuNumero As String Implements IBoletoGenerico.SeuNumero

    Public Property Especie As String Implements IBoletoGenerico.Especie

    Public Property DataEmissao As Date Implements IBoletoGenerico.DataEmissao

    Public Property DataLimitePagamento As Date Implements IBoletoGenerico.DataLimitePagamento

    Public Property TipoPagamento As String Implements IBoletoGenerico.TipoPagamento

    Public Property IndicadorPagamentoParcial As String Implements IBoletoGenerico.IndicadorPagamentoParcial

    Public Property QuantidadePagamentoParcial As String Implements IBoletoGenerico.QuantidadePagamentoParcial

    Public Property QuantidadeParcelas As Integer Implements IBoletoGenerico.QuantidadeParcelas

    Public Property ValorAbatimento As Double Implements IBoletoGenerico.ValorAbatimento

    Private _Juros As Juros
    Public Property Juros As IJuros Implements IBoletoGenerico.Juros
        Get
            Return _Juros
        End Get
        Set(Value As IJuros)
            _Juros = CType(Value, Juros)
        End Set
    End Property
    Public Function JurosDto() As Juros
        Return _Juros
    End Function

    Private _Multa As Multa
    Public Property Multa As IMulta Implements IBoletoGenerico.Multa
        Get
            Return _Multa
        End Get
        Set(Value As IMulta)
            _Multa = CType(Value, Multa)
        End Set
    End Property
    Public Function MultaDto() As Multa
        Return _Multa
    End Function

    Private _DadosAuth As DadosAuth
    Public Property DadosAuth As IDadosAuth Implements IBoletoGenerico.DadosAuth
        Get
            Return _DadosAuth
        End Get
        Set(Value As IDadosAuth)
            _DadosAuth = CType(Value, DadosAuth)
        End Set
    End Property
    Public Function DadosAuthDto() As DadosAuth
        Return _DadosAuth
    End Function


    Private _RecebimentoDivergente As RecebimentoDivergente
    Public Property RecebimentoDivergente As IRecebimentoDivergente Implements IBoletoGenerico.RecebimentoDivergente
        Get
            Return _RecebimentoDivergente
        End Get
        Set(Value As IRecebimentoDivergente)
            _RecebimentoDivergente = CType(Value, RecebimentoDivergente)
        End Set
    End Property
    Public Function RecebimentoDivergenteDto() As RecebimentoDivergente
        Return _RecebimentoDivergente
    End Function

    ''' <summary>
    ''' These list properties are initialised in the constructor and can be replaced wholesale. If
    ''' one is set to Nothing, the matching Add method will throw NullReferenceException.
    ''' </summary>
    Public Property GruposDescontos As List(Of IGrupoDesconto) Implements IBoletoGenerico.GruposDescontos

    Public Property GruposRateio As List(Of IGrupoRateio) Implements IBoletoGenerico.GruposRateio

    Public Property InstrucoesCobranca As List(Of IInstrucao) Implements IBoletoGenerico.InstrucoesCobranca

    Public Property ValorIof As Double Implements IBoletoGenerico.ValorIof

    Public Property QuantidadePagamento As Integer Implements IBoletoGenerico.QuantidadePagamento

    Private _PosVencimento As PosVencimento
    Public Property PosVencimento As IPosVencimento Implements IBoletoGenerico.PosVencimento
        Get
            Return _PosVencimento
        End Get
        Set(value As IPosVencimento)
            _PosVencimento = CType(value, PosVencimento)
        End Set
    End Property
    Public Function PosVencimentoDto() As PosVencimento
        Return _PosVencimento
    End Function

    Public Property ReciboPagador As List(Of IReciboPagador) Implements IBoletoGenerico.ReciboPagador

    Public Property UsuarioServico As String Implements IBoletoGenerico.UsuarioServico

    Public Property SistemaOrigem As String Implements IBoletoGenerico.SistemaOrigem

    Public Property CampoLivre As String Implements IBoletoGenerico.CampoLivre

    Private _arquivo As Arquivo
    Public Property Arquivo As IArquivo Implements IBoletoGenerico.Arquivo
        Get
            Return _arquivo
        End Get
        Set(value As IArquivo)
            _arquivo = CType(value, Arquivo)
        End Set
    End Property
    Public Function ArquivoDto() As Arquivo
        Return _arquivo
    End Function

    Public Property Url As String Implements IBoletoGenerico.Url

    Public Property IdCliente As String Implements IBoletoGenerico.IdCliente

    Public Property CodigoMovimento As String Implements IBoletoGenerico.CodigoMovimento

    Public Property CodBanco As Integer Implements IBoletoGenerico.CodBanco

    Public Property CodEmpresa As Integer Implements IBoletoGenerico.CodEmpresa

    ''' <summary>
    ''' AddConfigBanco writes to this same dictionary through its backing field, so entries added
    ''' there are visible here.
    ''' </summary>
    Public Property ConfigBanco As Dictionary(Of String, String) Implements IBoletoGenerico.ConfigBanco

    Public Property Hibrido As Boolean Implements IBoletoGenerico.Hibrido

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Only suppresses finalization; the object holds no unmanaged resources and releases nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region


#Region "Subclasses"

    ''' <summary>
    ''' A Nothing argument is silently ignored. Duplicates are not checked, so adding the same group
    ''' twice stores it twice. The concrete GrupoDesconto is stored in the interface-typed list.
    ''' </summary>
    Public Sub AddGrupoDesconto(grupoDesconto As GrupoDesconto)
        If grupoDesconto IsNot Nothing Then
            Me.GruposDescontos.Add(grupoDesconto)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as AddGrupoDesconto: Nothing is skipped and duplicates are kept.
    ''' </summary>
    Public Sub AddGrupoRateio(grupoRateio As GrupoRateio)
        If grupoRateio IsNot Nothing Then
            Me.GruposRateio.Add(grupoRateio)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as AddGrupoDesconto: Nothing is skipped and duplicates are kept.
    ''' </summary>
    Public Sub AddInstrucao(instrucaoCobranca As Instrucao)
        If instrucaoCobranca IsNot Nothing Then
            Me.InstrucoesCobranca.Add(instrucaoCobranca)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as AddGrupoDesconto: Nothing is skipped and duplicates are kept.
    ''' </summary>
    Public Sub AddReciboPagador(reciboPagador As ReciboPagador)
        If reciboPagador IsNot Nothing Then
            Me.ReciboPagador.Add(reciboPagador)
        End If
    End Sub

    ''' <summary>
    ''' Adds a configuration pair only if it carries some content and the key is new; an existing
    ''' key is never overwritten.
    ''' </summary>
    Public Sub AddConfigBanco(chave As String, valor As String)
        ' Dictionary keys cannot be Nothing, so a missing key is mapped to the empty string before
        ' it is used.
        If chave Is Nothing Then chave = String.Empty
        ' The non-short-circuit And skips a pair only when both key and value are empty, and
        ' ContainsKey keeps the first value for a key. ("", "x") is stored under the empty key,
        ' ("", "") is dropped, and after ("a","1") a later ("a","2") leaves "1". A non-empty key
        ' with a Nothing value is stored.
        If Not (String.IsNullOrEmpty(chave) And String.IsNullOrEmpty(valor)) AndAlso Not _ConfigBanco.ContainsKey(chave) Then
            _ConfigBanco.Add(chave, valor)
        End If
    End Sub

#End Region


End Class

''' <summary>
''' Plain property bag for the beneficiary's document, branch, account and check digits. It has no
''' validation, so values are kept exactly as assigned.
''' </summary>
<ComClass()>
Public Class Beneficiario
    Implements IBeneficiario
    Public Property CpfCnpj As String Implements IBeneficiario.CpfCnpj

    Public Property Agencia As String Implements IBeneficiario.Agencia

    Public Property Conta As String Implements IBeneficiario.Conta

    Public Property DigitoVerificadorConta As String Implements IBeneficiario.DigitoVerificadorConta

    Public Property Codigo As String Implements IBeneficiario.Codigo
    Public Property Identificacao As String Implements IBeneficiario.Identificacao

    Public Property DigitoVerificadorAgencia As String Implements IBeneficiario.DigitoVerificadorAgencia

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
End Class

''' <summary>
''' Plain property bag for the debit account's branch, account and account check digit.
''' </summary>
<ComClass()>
Public Class Debito
    Implements IDebito

    Public Property Agencia As String Implements IDebito.Agencia

    Public Property Conta As String Implements IDebito.Conta

    Public Property DigitoVerificadorConta As String Implements IDebito.DigitoVerificadorConta

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
End Class

''' <summary>
''' Payer data. The constructor creates the e-mail list, so AddGrupoEmail works on a fresh instance.
''' </summary>
<ComClass()>
Public Class Pagador
    Implements IPagador

    Public Sub New()
        GrupoEmail = New List(Of IGrupoEmailPagador)
    End Sub

    Public Property CpfCnpj As String Implements IPagador.CpfCnpj

    Public Property Nome As String Implements IPagador.Nome

    Public Property Logradouro As String Implements IPagador.Logradouro

    Public Property Bairro As String Implements IPagador.Bairro

    Public Property Cidade As String Implements IPagador.Cidade

    Public Property Uf As String Implements IPagador.Uf

    Public Property Cep As String Implements IPagador.Cep

    ''' <summary>
    ''' Declared as Byte, so values outside 0 to 255 cannot be assigned.
    ''' </summary>
    Public Property TipoPessoa As Byte Implements IPagador.TipoPessoa

    Public Property GrupoEmail As List(Of IGrupoEmailPagador) Implements IPagador.GrupoEmail
    ''' <summary>
    ''' Skips Nothing and empty strings and wraps each accepted address in a GrupoEmailPagador. The
    ''' address is not trimmed, so " " is added. Duplicates are not checked.
    ''' </summary>
    Public Sub AddGrupoEmail(email As String) Implements IPagador.AddGrupoEmail
        If Not String.IsNullOrEmpty(email) Then
            Me.GrupoEmail.Add(New GrupoEmailPagador(email))
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class

''' <summary>
''' Wraps one payer e-mail address. The constructor stores the argument unchanged, including
''' Nothing.
''' </summary>
<ComClass()>
Public Class GrupoEmailPagador
    Implements IGrupoEmailPagador

    Public Sub New(email As String)
        Me.Email = email
    End Sub

    Public Property Email As String Implements IGrupoEmailPagador.Email

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class

''' <summary>
''' Plain property bag for the guarantor's document, name and address, with the same fields as the
''' payer's address part.
''' </summary>
<ComClass()>
Public Class SacadorAvalista
    Implements ISacadorAvalista

    Public Property CpfCnpj As String Implements ISacadorAvalista.CpfCnpj

    Public Property Nome As String Implements ISacadorAvalista.Nome

    Public Property Logradouro As String Implements ISacadorAvalista.Logradouro

    Public Property Bairro As String Implements ISacadorAvalista.Bairro

    Public Property Cidade As String Implements ISacadorAvalista.Cidade

    Public Property Uf As String Implements ISacadorAvalista.Uf

    Public Property Cep As String Implements ISacadorAvalista.Cep

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
