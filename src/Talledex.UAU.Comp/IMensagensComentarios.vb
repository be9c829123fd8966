'Interface declarando a leitura de uma mensagem de comentário
Public Interface IMensagensComentarios

    ''' <summary>
    ''' Read-only here, so the interface gives no way to set the message.
    ''' </summary>
    ReadOnly Property Mensagem() As String

End Interface
