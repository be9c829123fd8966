' Implements the Itau Pix notification interfaces with plain data classes.
' PixNotificacaoRecebimentoItauRequest is the root; its constructor creates a Devolucoes and a
' Pagador, and Devolucoes creates its Horario, so nested data can be filled on a new instance
' without null checks. endToEndId/entToEndId and txid/txtId each pair two property names over one
' backing field. ResponseNotificacaoPix and Campos form a separate shape holding codigo, mensagem
' and one field detail.
Imports System.ComponentModel.DataAnnotations
Imports Talledex.UAU.Cobranca.Services.Interfaces.Itau

Namespace UAUApi.Models.Webhook
    Public Class PixNotificacaoRecebimentoItauRequest
        Implements IPixNotificacaoRecebimentoItau, IDisposable

        ''' <summary>
        ''' Typed by the interfaces, so any implementation can be stored; the constructor fills both
        ''' with the concrete Devolucoes and Pagador classes.
        ''' </summary>
        Private _devolucoes As PixNotificacaoDevolucaoItau = Nothing
        Private _pagador As IPixNotificacaoPagadorItau = Nothing

        Public Property devolucoes As PixNotificacaoDevolucaoItau Implements IPixNotificacaoRecebimentoItau.devolucoes
            Get
                Return _devolucoes
            End Get
            Set(Value As PixNotificacaoDevolucaoItau)
                _devolucoes = Value
            End Set
        End Property
        Public Property pagador As IPixNotificacaoPagadorItau Implements IPixNotificacaoRecebimentoItau.pagador
            Get
                Return _pagador
            End Get
            Set(Value As IPixNotificacaoPagadorItau)
                _pagador = Value
            End Set
        End Property
        Public Sub New()
            Me._devolucoes = New Devolucoes()
            Me._pagador = New Pagador()
        End Sub

        Private _endToEndId As String
        ''' <summary>
        ''' Required rejects Nothing and empty strings here and on txid; valor, horario and
        ''' infoPagador carry no such check.
        ''' </summary>
        <Required(ErrorMessage:="EndToEndId e obrigatório")>
        Public Property endToEndId As String
            Get
                Return _endToEndId
            End Get
            Set(value As String)
                _endToEndId = value
            End Set
        End Property
        ''' <summary>
        ''' Reads and writes _endToEndId, so a value set through this interface name also satisfies
        ''' the Required check on endToEndId, and the other way round.
        ''' </summary>
        Public Property entToEndId As String Implements IPixNotificacaoRecebimentoItau.entToEndId
            Get
                Return _endToEndId
            End Get
            Set(value As String)
                _endToEndId = value
            End Set
        End Property

        Private _txid As String
        <Required(ErrorMessage:="TxId e obrigatório")>
        Public Property txid As String
            Get
                Return _txid
            End Get
            Set(value As String)
                _txid = value
            End Set
        End Property
        ''' <summary>
        ''' Same shared-field pairing as entToEndId, here over _txid with txid.
        ''' </summary>
        Public Property txtId As String Implements IPixNotificacaoRecebimentoItau.txtId
            Get
                Return _txid
            End Get
            Set(value As String)
                _txid = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so no number parsing or range check happens in this class.
        ''' </summary>
        Public Property valor As String Implements IPixNotificacaoRecebimentoItau.valor
        ''' <summary>
        ''' A non-nullable DateTime; when never set it holds DateTime.MinValue.
        ''' </summary>
        Public Property horario As DateTime Implements IPixNotificacaoRecebimentoItau.horario
        Public Property infoPagador As String Implements IPixNotificacaoRecebimentoItau.infoPagador

        ''' <summary>
        ''' Only calls GC.SuppressFinalize; the data is left in place and the object stays usable.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            GC.SuppressFinalize(Me)
        End Sub


    End Class


    Public Class Devolucoes
        Implements PixNotificacaoDevolucaoItau, IDisposable

        ''' <summary>
        ''' Creating Horario here lets horario.solicitacao be set without a null check; id, rtrId,
        ''' valor and status start as Nothing.
        ''' </summary>
        Public Sub New()
            Me.horario = New Horario()
        End Sub
        Public Property id As String Implements PixNotificacaoDevolucaoItau.id
        Public Property rtrId As String Implements PixNotificacaoDevolucaoItau.rtrId
        Public Property valor As String Implements PixNotificacaoDevolucaoItau.valor
        Public Property horario As IPixNotificacaoHorarioItau Implements PixNotificacaoDevolucaoItau.horario
        Public Property status As String Implements PixNotificacaoDevolucaoItau.status

        Public Sub Dispose() Implements IDisposable.Dispose
            GC.SuppressFinalize(Me)
        End Sub
    End Class

    Public Class Horario
        Implements IPixNotificacaoHorarioItau, IDisposable
        Public Property solicitacao As Date Implements IPixNotificacaoHorarioItau.solicitacao

        Public Sub Dispose() Implements IDisposable.Dispose
            GC.SuppressFinalize(Me)
        End Sub
    End Class

    ''' <summary>
    ''' cpf and cnpj are independent strings; nothing here requires exactly one of them to be
    ''' filled.
    ''' </summary>
    Public Class Pagador
        Implements IPixNotificacaoPagadorItau, IDisposable

        Public Property cpf As String Implements IPixNotificacaoPagadorItau.cpf
        Public Property cnpj As String Implements IPixNotificacaoPagadorItau.cnpj
        Public Property nome As String Implements IPixNotificacaoPagadorItau.nome

        Public Sub Dispose() Implements IDisposable.Dispose
            GC.SuppressFinalize(Me)
        End Sub
    End Class

End Namespace


Namespace UAUApi.Models.Webhook
    Public Class ResponseNotificacaoPix
        Public Property codigo As String
        Public Property mensagem As String
        ''' <summary>
        ''' Not created by the class, so campos is Nothing until assigned.
        ''' </summary>
        Public Property campos As Campos

    End Class
    Public Class Campos
        Public Property campo As String
        Public Property mensagem As String
        ''' <summary>
        ''' Declared without As, so its type is Object and it can hold any value.
        ''' </summary>
        Public Property valor
    End Class

End Namespace
