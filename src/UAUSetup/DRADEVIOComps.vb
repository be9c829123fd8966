' Defines the data contracts shared by the WCF clients. TipoAcaoNoficada gives the notification
' kind. AcaoDetalhes is the payload services send through the callback. IWCFClientCallback is the
' contract the services call on the client. AcaoDetalhes serializes its kind as an integer named
' "Tipo", plus the action text and the detail text. The detail text is also exposed as Descricao.
' The linked ArquivoInfo is not a data member, so it exists only on the side that built the
' object.
Imports System.ServiceModel
Imports System.Runtime.Serialization

''' <summary>
''' Members cross the channel only because they carry EnumMember, so a new member needs the attribute
''' too.
''' </summary>
<DataContractAttribute()> _
Public Enum TipoAcaoNoficada
    <EnumMember()> ErroOcorrido
    <EnumMember()> AcaoExecutada
End Enum

<DataContract()> _
Public Class AcaoDetalhes
#Region "Shared"
    ''' <summary>
    ''' Every result is an AcaoExecutada notification linked to the given file.
    ''' </summary>
    Public Shared Function Criar(ByVal ArquivoInfo As ArquivoInfo, _
                                 ByVal Tipo As TipoComponente, ByVal Acao As String, ByVal DetalheAcao As String) As AcaoDetalhes
        Return New AcaoDetalhes(ArquivoInfo, Acao, DetalheAcao)
    End Function
#End Region

#Region "Construtores"
    Sub New(ByVal ArquivoInfo As ArquivoInfo, ByVal Acao As String, ByVal DetalheAcao As String)
        Me.New(TipoAcaoNoficada.AcaoExecutada, Acao, DetalheAcao)
        _arquivoInfo = ArquivoInfo
    End Sub
    ''' <summary>
    ''' Leaves Acao as an empty string.
    ''' </summary>
    Sub New(ByVal Tipo As TipoAcaoNoficada, ByVal DetalheAcao As String)
        Me.New(Tipo, "", DetalheAcao)
    End Sub
    Sub New(ByVal Tipo As TipoAcaoNoficada, ByVal Acao As String, ByVal DetalheAcao As String)
        _tipo = Tipo
        _acao = Acao
        _detalheAcao = DetalheAcao
    End Sub

#End Region


#Region "Propriedades"
    Private _arquivoInfo As ArquivoInfo
    <DataMember(Name:="Tipo")> _
    Private _tipo As Integer
    <DataMember()> _
    Private _acao As String
    <DataMember()> _
    Private _detalheAcao As String

    Public ReadOnly Property ArquivoInfo() As ArquivoInfo
        Get
            Return _arquivoInfo
        End Get
    End Property

    Public ReadOnly Property Tipo() As TipoAcaoNoficada
        Get
            Return _tipo
        End Get
    End Property

    Public ReadOnly Property Acao() As String
        Get
            Return _acao
        End Get
    End Property

    Public ReadOnly Property DetalheAcao() As String
        Get
            Return _detalheAcao
        End Get
    End Property

    ''' <summary>
    ''' The text of the notification, under the name the services send it by.
    ''' </summary>
    <DataMember()> _
    Public Property Descricao() As String
        Get
            ' Because it reads and writes _detalheAcao, the same text is serialized twice, once
            ' under this name and once under the field's name.
            Return _detalheAcao
        End Get
        Set(ByVal value As String)
            _detalheAcao = value
        End Set
    End Property
#End Region

End Class


Public Interface IWCFClientCallback
    ''' <summary>
    ''' One-way, so the service does not wait for the client to handle each notification.
    ''' </summary>
    <OperationContract(IsOneWay:=True)> _
    Sub NotifiCarEvento(ByVal Texto As String)

    <OperationContract(IsOneWay:=True)> _
    Sub NotificarEvento2(ByVal Acao As AcaoDetalhes)

End Interface
