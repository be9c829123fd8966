' A COM-exposed data holder for one financial recognition of a sale: identifiers, bank details,
' amount, dates and users, plus two groups of company, project, product and sale number, one
' suffixed "Principal" and one "Destino". Each property reads and writes its own private field
' without validation or side effects, so instances hold only what callers assign. Several
' reference-type members start out already allocated, so reading them on a fresh instance does not
' return Nothing. The types imported from the repository namespace supply the nested
' configuration, recognition and unit records.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

Namespace DTOs
''' <summary>
''' ComClass makes the public properties reachable by COM clients. The class declares no
''' constructor, so it keeps the implicit public parameterless one that COM activation needs.
''' </summary>
<ComClass()> _
Public Class DTOReconhecimentoFinanceiro

    ''' <summary>
    ''' Integer fields default to 0, so a property never assigned reads as 0 rather than as
    ''' "missing". Callers cannot tell an unset value from an explicit zero.
    ''' </summary>
    Private _Empresa As Integer
    Public Property Empresa As Integer
        Get
            Return _Empresa
        End Get
        Set(value As Integer)
            _Empresa = value
        End Set
    End Property

    ''' <summary>
    ''' String fields default to Nothing, not an empty string. Code that reads CodigoDaObra, Conta
    ''' or the other text properties on a fresh instance must allow for Nothing.
    ''' </summary>
    Private _CodigoDaObra As String
    Public Property CodigoDaObra As String
        Get
            Return _CodigoDaObra
        End Get
        Set(value As String)
            _CodigoDaObra = value
        End Set
    End Property

    Private _NumeroVenda As Integer
    Public Property NumeroVenda As Integer
        Get
            Return _NumeroVenda
        End Get
        Set(value As Integer)
            _NumeroVenda = value
        End Set
    End Property

    Private _Banco As Integer
    Public Property Banco As Integer
        Get
            Return _Banco
        End Get
        Set(value As Integer)
            _Banco = value
        End Set
    End Property

    Private _Conta As String
    Public Property Conta As String
        Get
            Return _Conta
        End Get
        Set(value As String)
            _Conta = value
        End Set
    End Property

    ''' <summary>
    ''' ContaArquivo is stored separately from Conta; assigning one never updates the other, so both
    ''' must be set when both are needed.
    ''' </summary>
    Private _ContaArquivo As String
    Public Property ContaArquivo As String
        Get
            Return _ContaArquivo
        End Get
        Set(value As String)
            _ContaArquivo = value
        End Set
    End Property

    Private _Operacao As Integer
    Public Property Operacao As Integer
        Get
            Return _Operacao
        End Get
        Set(value As Integer)
            _Operacao = value
        End Set
    End Property

    Private _NumeroEntradaSaida As Integer
    Public Property NumeroEntradaSaida As Integer
        Get
            Return _NumeroEntradaSaida
        End Get
        Set(value As Integer)
            _NumeroEntradaSaida = value
        End Set
    End Property

    ''' <summary>
    ''' Byte properties accept only 0 to 255. Assigning a larger Integer through an implicit
    ''' conversion raises an OverflowException instead of wrapping.
    ''' </summary>
    Private _ControleFinanceiroReconhecido As Byte
    Public Property ControleFinanceiroReconhecido As Byte
        Get
            Return _ControleFinanceiroReconhecido
        End Get
        Set(value As Byte)
            _ControleFinanceiroReconhecido = value
        End Set
    End Property

    Private _VendaParcelaGerada As Byte
    Public Property VendaParcelaGerada As Byte
        Get
            Return _VendaParcelaGerada
        End Get
        Set(value As Byte)
            _VendaParcelaGerada = value
        End Set
    End Property

    Private _NumeroContrato As String
    Public Property NumeroContrato As String
        Get
            Return _NumeroContrato
        End Get
        Set(value As String)
            _NumeroContrato = value
        End Set
    End Property

    ''' <summary>
    ''' CNPJ is kept as text exactly as assigned, so leading zeros and any punctuation survive. No
    ''' format or check-digit validation happens here.
    ''' </summary>
    Private _CNPJ As String
    Public Property CNPJ As String
        Get
            Return _CNPJ
        End Get
        Set(value As String)
            _CNPJ = value
        End Set
    End Property

    ''' <summary>
    ''' Date fields that are never assigned hold Date.MinValue. A caller that needs to detect "no
    ''' date" has to compare against that value.
    ''' </summary>
    Private _Data As Date
    Public Property Data As Date
        Get
            Return _Data
        End Get
        Set(value As Date)
            _Data = value
        End Set
    End Property

    ''' <summary>
    ''' Valor is a Double, so amounts use binary floating point. For example, 0.1 + 0.2 is not
    ''' exactly 0.3, so equality comparisons on the stored value need a tolerance.
    ''' </summary>
    Private _Valor As Double
    Public Property Valor As Double
        Get
            Return _Valor
        End Get
        Set(value As Double)
            _Valor = value
        End Set
    End Property

    Private _Tipo As Byte
    Public Property Tipo As Byte
        Get
            Return _Tipo
        End Get
        Set(value As Byte)
            _Tipo = value
        End Set
    End Property

    Private _Usuario As String
    Public Property Usuario As String
        Get
            Return _Usuario
        End Get
        Set(value As String)
            _Usuario = value
        End Set
    End Property

    Private _UsuarioCadastroVendaDestino As String
    Public Property UsuarioCadastroVendaDestino As String
        Get
            Return _UsuarioCadastroVendaDestino
        End Get
        Set(value As String)
            _UsuarioCadastroVendaDestino = value
        End Set
    End Property

    Private _NumeroReconhecimentoJurosObra As String
    Public Property NumeroReconhecimentoJurosObra As String
        Get
            Return _NumeroReconhecimentoJurosObra
        End Get
        Set(value As String)
            _NumeroReconhecimentoJurosObra = value
        End Set
    End Property

    Private _CodigoCliente As Integer
    Public Property CodigoCliente As Integer
        Get
            Return _CodigoCliente
        End Get
        Set(value As Integer)
            _CodigoCliente = value
        End Set
    End Property


    Private _DataDaVenda As Date
    Public Property DataDaVenda As Date
        Get
            Return _DataDaVenda
        End Get
        Set(value As Date)
            _DataDaVenda = value
        End Set
    End Property
    ''' <summary>
    ''' These four members describe the sale on the "Principal" side: company, project code, product
    ''' and sale number. They are independent of Empresa, CodigoDaObra and NumeroVenda above;
    ''' setting one group leaves the other unchanged.
    ''' </summary>
    Private _EmpresaVendaPrincipal As Integer
    Public Property EmpresaVendaPrincipal As Integer
        Get
            Return _EmpresaVendaPrincipal
        End Get
        Set(value As Integer)
            _EmpresaVendaPrincipal = value
        End Set
    End Property

    Private _ObraVendaPrincipal As String
    Public Property ObraVendaPrincipal As String
        Get
            Return _ObraVendaPrincipal
        End Get
        Set(value As String)
            _ObraVendaPrincipal = value
        End Set
    End Property

    Private _ProdutoVendaPrincipal As Integer
    Public Property ProdutoVendaPrincipal As Integer
        Get
            Return _ProdutoVendaPrincipal
        End Get
        Set(value As Integer)
            _ProdutoVendaPrincipal = value
        End Set
    End Property

    Private _NumeroVendaPrincipal As Integer
    Public Property NumeroVendaPrincipal As Integer
        Get
            Return _NumeroVendaPrincipal
        End Get
        Set(value As Integer)
            _NumeroVendaPrincipal = value
        End Set
    End Property

    ''' <summary>
    ''' The matching "Destino" group, together with the parcel fields and
    ''' UsuarioCadastroVendaDestino, is filled separately from the "Principal" group and carries the
    ''' same defaults (0 or Nothing).
    ''' </summary>
    Private _EmpresaVendaDestino As Integer
    Public Property EmpresaVendaDestino As Integer
        Get
            Return _EmpresaVendaDestino
        End Get
        Set(value As Integer)
            _EmpresaVendaDestino = value
        End Set
    End Property

    Private _ObraVendaDestino As String
    Public Property ObraVendaDestino As String
        Get
            Return _ObraVendaDestino
        End Get
        Set(value As String)
            _ObraVendaDestino = value
        End Set
    End Property

    Private _ProdutoVendaDestino As Integer
    Public Property ProdutoVendaDestino As Integer
        Get
            Return _ProdutoVendaDestino
        End Get
        Set(value As Integer)
            _ProdutoVendaDestino = value
        End Set
    End Property

    Private _NumeroVendaDestino As Integer
    Public Property NumeroVendaDestino As Integer
        Get
            Return _NumeroVendaDestino
        End Get
        Set(value As Integer)
            _NumeroVendaDestino = value
        End Set
    End Property

    Private _TipoParcDestino As String
    Public Property TipoParcDestino As String
        Get
            Return _TipoParcDestino
        End Get
        Set(value As String)
            _TipoParcDestino = value
        End Set
    End Property

    Private _NumParcDestino As Integer
    Public Property NumParcDestino As Integer
        Get
            Return _NumParcDestino
        End Get
        Set(value As Integer)
            _NumParcDestino = value
        End Set
    End Property

    Private _NumParcGerDestino As Integer
    Public Property NumParcGerDestino As Integer
        Get
            Return _NumParcGerDestino
        End Get
        Set(value As Integer)
            _NumParcGerDestino = value
        End Set
    End Property

    ''' <summary>
    ''' Both backing fields are declared together, ahead of their properties. Each property still
    ''' reads and writes only its own field.
    ''' </summary>
    Private _DataDaVendaInformada As Date
    Private _DataDaParcelaInformada As Date
    Public Property DataDaVendaInformada As Date
        Get
            Return _DataDaVendaInformada
        End Get
        Set(value As Date)
            _DataDaVendaInformada = value
        End Set
    End Property

    Public Property DataDaParcelaInformada As Date
        Get
            Return _DataDaParcelaInformada
        End Get
        Set(value As Date)
            _DataDaParcelaInformada = value
        End Set
    End Property

    ''' <summary>
    ''' The flag starts False and is stored on its own. Setting DataDaVendaInformada does not switch
    ''' it on, so callers set both explicitly.
    ''' </summary>
    Private _UtilizarDataDaVendaInformada As Boolean = False

    Public Property UtilizarDataDaVendaInformada As Boolean
        Get
            Return _UtilizarDataDaVendaInformada
        End Get
        Set(value As Boolean)
            _UtilizarDataDaVendaInformada = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field is created with New, so the property returns a usable object on a fresh
    ''' instance. The setter accepts Nothing and replaces the instance outright.
    ''' </summary>
    Private _ConfiguracaoReconhecimentoJurosObra As New ConfigReconhecimentoJurosObraInfo
    ''' <summary>
    ''' ComVisible(False) hides this property from COM clients, so only .NET callers can read or
    ''' assign the configuration object.
    ''' </summary>
    <ComVisible(False)>
    Public Property ConfiguracaoReconhecimentoJurosObra As ConfigReconhecimentoJurosObraInfo
        Get
            Return _ConfiguracaoReconhecimentoJurosObra
        End Get
        Set(value As ConfigReconhecimentoJurosObraInfo)
            _ConfiguracaoReconhecimentoJurosObra = value
        End Set
    End Property

    ''' <summary>
    ''' Like the configuration member, this field is allocated up front. Assigning a different
    ''' object replaces it entirely rather than copying values into the existing one.
    ''' </summary>
    Private _ReconhecimentoJurosObra As New ReconhecimentoJurosObraInfo
    Public Property ReconhecimentoJurosObra As ReconhecimentoJurosObraInfo
        Get
            Return _ReconhecimentoJurosObra
        End Get
        Set(value As ReconhecimentoJurosObraInfo)
            _ReconhecimentoJurosObra = value
        End Set
    End Property

    ''' <summary>
    ''' The list starts empty instead of Nothing, so callers can Add to it or iterate it directly.
    ''' Because the getter returns the stored list itself, changes made through the returned
    ''' reference show up in this instance.
    ''' </summary>
    Private _PersonalizacoesDestino As List(Of UnidadePerInfo) = New List(Of UnidadePerInfo)
    ''' <summary>
    ''' Generic List(Of T) types cannot be exposed through COM interop, so ComVisible(False) keeps
    ''' this property out of the COM interface while .NET callers keep full access.
    ''' </summary>
    <ComVisible(False)>
    Public Property PersonalizacoesDestino As List(Of UnidadePerInfo)
        Get
            Return _PersonalizacoesDestino
        End Get
        Set(value As List(Of UnidadePerInfo))
            _PersonalizacoesDestino = value
        End Set
    End Property

End Class
End Namespace
