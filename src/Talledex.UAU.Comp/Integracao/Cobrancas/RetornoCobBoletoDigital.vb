' Carries the outcome of a digital boleto operation across the COM boundary: a success flag,
' message builders, the HTTP-style status code, and the registered boleto's bank data. Pix data is
' kept in one pixInfo object, and the qrcode, key and txId properties read and write through it.
' Only qrcode creates pixInfo when it is missing, so pixInfo must exist before key or txId is
' touched. Dispose holds no work, because the object owns no resources.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Cobranca.Services.Interfaces
Namespace Integracao.Cobrancas
    <ComClass()>
    Public Class RetornoCobBoletoDigital
        Implements IResultadoBoletoDigital

        Public Property Sucesso As Boolean Implements IResultadoBoletoDigital.Sucesso
        ''' <summary>
        ''' Mensagens and NotificacaoDeErros have no initializer, so they stay Nothing until the
        ''' producer assigns a StringBuilder.
        ''' </summary>
        Public Property Mensagens As System.Text.StringBuilder Implements IResultadoBoletoDigital.Mensagens
        Public Property msg As String Implements IResultadoBoletoDigital.msg
        Public Property StatusCode As Integer Implements IResultadoBoletoDigital.StatusCode
        Public Property nossonumero As String Implements IResultadoBoletoDigital.nossonumero
        Public Property id_unico As Integer Implements IResultadoBoletoDigital.id_unico
        Public Property id_hash As String Implements IResultadoBoletoDigital.id_hash
        Public Property linhaDigitavel As String Implements IResultadoBoletoDigital.linhaDigitavel
        Public Property criado_em As String Implements IResultadoBoletoDigital.criado_em
        Public Property atualizado_em As Date Implements IResultadoBoletoDigital.atualizado_em
        Public Property agencia As String Implements IResultadoBoletoDigital.agencia
        Public Property conta As String Implements IResultadoBoletoDigital.conta
        Public Property digito_da_conta As String Implements IResultadoBoletoDigital.digito_da_conta
        Public Property codigo_da_carteira As String Implements IResultadoBoletoDigital.codigo_da_carteira
        Public Property numero_da_carteira As String Implements IResultadoBoletoDigital.numero_da_carteira
        Public Property data_de_vencimento As String Implements IResultadoBoletoDigital.data_de_vencimento
        Public Property valor_cobrado As Double Implements IResultadoBoletoDigital.valor_cobrado
        Public Property codigo_de_barras As String Implements IResultadoBoletoDigital.codigo_de_barras
        Public Property NotificacaoDeErros As System.Text.StringBuilder Implements IResultadoBoletoDigital.NotificacaoDeErros
        Public Property campo_livre As String Implements IResultadoBoletoDigital.campo_livre
        Public Property id_baixa As Integer Implements IResultadoBoletoDigital.id_baixa
        Public Property status As String Implements IResultadoBoletoDigital.status


        ''' pixInfo   : Caso esteja sendo utilizado o serviço de emissão de Cob+Pix utilizando o Api de Cobrança, todas as informações referentes ao endpoint de Cobrança Imediata Pix serão retornadas em pixInfo.
        ''' status : Caso esteja sendo utilizado o SLIP do Portal do desenvolvedor para efetuar a criação do boleto, utilize-o para obter o status da devida cobrança. 
        ''' slipId : Identificador da ordem de serviço que gerou o registro do boleto. 

        Public Property slipID_consulta As String Implements IResultadoBoletoDigital.slipID_consulta
        Public Property pixInfo As IDTOPixInfo Implements IResultadoBoletoDigital.pixInfo
        ''' <summary>
        ''' qrcode, key and txId are not interface members, so they are reachable only through this
        ''' class, not through IResultadoBoletoDigital.
        ''' </summary>
        Public Property qrcode As String
            Get
                ' A missing pixInfo reads as an empty string rather than Nothing, so callers can
                ' test the QR code without a null check.
                Return If(pixInfo Is Nothing, String.Empty, pixInfo.emv)
            End Get
            Set(value As String)
                ' Assigning qrcode on a result without Pix data creates pixInfo first. Setting
                ' qrcode before key or txId therefore makes those later assignments possible.
                If pixInfo Is Nothing Then pixInfo = New IDTOPixInfo
                pixInfo.emv = value
            End Set
        End Property

        ''' <summary>
        ''' key and txId do not check pixInfo. Reading or writing either while pixInfo is Nothing
        ''' throws a NullReferenceException.
        ''' </summary>
        Public Property key As String
            Get
                Return pixInfo.key
            End Get
            Set(value As String)
                pixInfo.key = value
            End Set
        End Property

        Public Property txId As String
            Get
                Return pixInfo.txId
            End Get
            Set(value As String)
                pixInfo.txId = value
            End Set
        End Property

        Public Property codigoNsu As String Implements IResultadoBoletoDigital.codigoNsu

        ''' <summary>
        ''' Empty, because there is nothing to release. It exists only to satisfy the interface.
        ''' </summary>
        Public Sub Dispose() Implements IResultadoBoletoDigital.Dispose
        End Sub


    End Class

End Namespace
