''' <summary>
''' Receives the calls the service makes back over the duplex channel and raises them as events. Each
''' channel created in WcfAtualizarUauWebClient gets its own instance.
''' </summary>
Public Class GerModulosCallBack
    Implements IWCFClientCallback

    ''' <summary>
    ''' Evento ocorrido criado para enviar a informação para o formulário.
    ''' </summary>
    ''' <param name="Evento"></param>
    ''' <remarks></remarks>
    Public Event EventoOcorrido(Evento As String)
    Public Event EventoOcorrido2(Evento As AcaoDetalhes)

    ''' <summary>
    ''' Método para notificar sobre o evento que ocorre no serviço. Este método será chamado no retorno do envio da notificação.
    ''' </summary>
    ''' <param name="Texto"></param>
    ''' <remarks></remarks>
    Public Sub NotifiCarEvento(Texto As String) Implements IWCFClientCallback.NotifiCarEvento
        RaiseEvent EventoOcorrido(Texto)
    End Sub

    Public Sub NotificarEvento2(Acao As AcaoDetalhes) Implements IWCFClientCallback.NotificarEvento2
        RaiseEvent EventoOcorrido2(Acao)
    End Sub

End Class
