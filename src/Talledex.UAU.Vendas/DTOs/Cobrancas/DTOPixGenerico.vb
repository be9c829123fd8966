' Gathers a generic Pix request behind IDTOPixGenerico: company, bank, client, charge-pattern and
' contract codes, a calendar, a debtor, a Valor object, name/value extras, parcel information, an
' obra code and a calculation date. Every nested part starts as a new concrete instance, so a
' caller can fill it at once without creating it first. The InfoCalendario, InfoDevedor, InfoValor
' and InfoCobrancaDto functions return those same instances typed as the concrete classes.
' AddInfoComplementar and AdicionarParcela append to the lists that the properties hold at call
' time. Dispose frees nothing, so the object stays usable afterwards.
Imports Talledex.UAU.Cobranca.Services.Interfaces

Namespace DTOs.Cobrancas
<ComClass()>
Public Class DTOPixGenerico
    Implements IDTOPixGenerico

    Private _codigoEmpresa As Integer
    Public Property CodigoEmpresa As Integer Implements IDTOPixGenerico.CodigoEmpresa
        Get
            Return _codigoEmpresa
        End Get
        Set(value As Integer)
            _codigoEmpresa = value
        End Set
    End Property

    Private _codigoBanco As Integer
    Public Property CodigoBanco As Integer Implements IDTOPixGenerico.CodigoBanco
        Get
            Return _codigoBanco
        End Get
        Set(value As Integer)
            _codigoBanco = value
        End Set
    End Property

    Private _codigoCliente As Integer
    Public Property CodigoCliente As Integer Implements IDTOPixGenerico.CodigoCliente
        Get
            Return _codigoCliente
        End Get
        Set(value As Integer)
            _codigoCliente = value
        End Set
    End Property

    ''' <summary>
    ''' Because the field is the concrete DTOCalendario, a value set through ICalendario must itself
    ''' be a DTOCalendario, or Nothing, for the conversion to succeed.
    ''' </summary>
    Private _calendario As New DTOCalendario
    Public Property Calendario As ICalendario Implements IDTOPixGenerico.Calendario
        Get
            Return _calendario
        End Get
        Set(value As ICalendario)
            _calendario = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the very object behind Calendario, so a DataVencimento set through either view is
    ''' seen by both until Calendario is replaced.
    ''' </summary>
    Public Function InfoCalendario() As DTOCalendario
        Return _calendario
    End Function

    ''' <summary>
    ''' Same pattern as _calendario: the field starts as a new DTODevedor, any IDevedor assigned to
    ''' it must be a DTODevedor, and InfoDevedor returns this same object.
    ''' </summary>
    Private _devedor As New DTODevedor
    Public Property Devedor As IDevedor Implements IDTOPixGenerico.Devedor
        Get
            Return _devedor
        End Get
        Set(value As IDevedor)
            _devedor = value
        End Set
    End Property

    Public Function InfoDevedor() As DTODevedor
        Return _devedor
    End Function


    ''' <summary>
    ''' Same pattern again for DTOValor; InfoValor and Valor expose one shared instance.
    ''' </summary>
    Private _valor As New DTOValor
    Public Property Valor As IValor Implements IDTOPixGenerico.Valor
        Get
            Return _valor
        End Get
        Set(value As IValor)
            _valor = value
        End Set
    End Property

    Public Function InfoValor() As DTOValor
        Return _valor
    End Function

    ''' <summary>
    ''' Starts as an empty list that AddInfoComplementar fills; replacing it through the setter
    ''' redirects later additions to the new list.
    ''' </summary>
    Private _infoAdicional As New List(Of IInfoAdicional)
    Public Property InfoAdicional As List(Of IInfoAdicional) Implements IDTOPixGenerico.InfoAdicional
        Get
            Return _infoAdicional
        End Get
        Set(value As List(Of IInfoAdicional))
            _infoAdicional = value
        End Set
    End Property

    ''' <summary>
    ''' The field is a DTOInfoCobranca, so an IInfoCobranca set here must be that class.
    ''' InfoCobrancaDto and AdicionarParcela both work on this same object.
    ''' </summary>
    Private _infoCobranca As New DTOInfoCobranca
    Public Property InfoCobranca As IInfoCobranca Implements IDTOPixGenerico.InfoCobranca
        Get
            Return _infoCobranca
        End Get
        Set(value As IInfoCobranca)
            _infoCobranca = value
        End Set
    End Property

    Private _codigoPadraoCobranca As Integer
    Public Property CodigoPadraoCobranca As Integer Implements IDTOPixGenerico.CodigoPadraoCobranca
        Get
            Return _codigoPadraoCobranca
        End Get
        Set(value As Integer)
            _codigoPadraoCobranca = value
        End Set
    End Property

    Private _solicitacaoPagador As String
    Public Property SolicitacaoPagador As String Implements IDTOPixGenerico.SolicitacaoPagador
        Get
            Return _solicitacaoPagador
        End Get
        Set(value As String)
            _solicitacaoPagador = value
        End Set
    End Property

    Private _grupoParcela As Integer
    Public Property GrupoParcela As Integer Implements IDTOPixGenerico.GrupoParcela
        Get
            Return _grupoParcela
        End Get
        Set(value As Integer)
            _grupoParcela = value
        End Set
    End Property

    Private _codigoObra As String
    Public Property CodigoObra As String Implements IDTOPixGenerico.CodigoObra
        Get
            Return _codigoObra
        End Get
        Set(value As String)
            _codigoObra = value
        End Set
    End Property

    Private _dataCalculo As Date
    Public Property DataCalculo As Date Implements IDTOPixGenerico.DataCalculo
        Get
            Return _dataCalculo
        End Get
        Set(value As Date)
            _dataCalculo = value
        End Set
    End Property

    ''' <summary>
    ''' Byte bounds TipoContrato to the range 0 to 255; a larger contract code cannot be stored.
    ''' </summary>
    Private _enTipoContrato As Byte
    Public Property TipoContrato As Byte Implements IDTOPixGenerico.TipoContrato
        Get
            Return _enTipoContrato
        End Get
        Set(value As Byte)
            _enTipoContrato = value
        End Set
    End Property

    Public Function InfoCobrancaDto() As DTOInfoCobranca
        Return _infoCobranca
    End Function

    ''' <summary>
    ''' Adds one InfoAdicional per call with no check for an existing nome, so two calls with the
    ''' same nome leave two entries; it throws if InfoAdicional was set to Nothing.
    ''' </summary>
    Sub AddInfoComplementar(nome As String, valor As String)
        InfoAdicional.Add(New InfoAdicional(nome, valor))
    End Sub

    ''' <summary>
    ''' Goes through the InfoCobranca interface, so the parcel lands in the same list that
    ''' DTOInfoCobranca.adicionarParcelasTranscao fills; it throws if InfoCobranca or its Parcelas
    ''' is Nothing.
    ''' </summary>
    Sub AdicionarParcela(parcela As IInfoParcela)
        InfoCobranca.Parcelas.Add(parcela)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
