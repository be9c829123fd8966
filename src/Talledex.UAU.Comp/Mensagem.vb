''' <summary>
''' Holds one message, its kind from Enumeradores.TipoMensagem and its text, set through the
''' constructor or the properties.
''' </summary>
Public Class Mensagem
    Public Property TipoMsg() As Enumeradores.TipoMensagem
    Public Property Descricao() As String
    Public Sub New()
    End Sub
    Public Sub New(ByVal tipoMsg As Enumeradores.TipoMensagem _
                   , ByVal descrMsg As String)
        Me.TipoMsg = tipoMsg
        Me.Descricao = descrMsg
    End Sub
End Class
