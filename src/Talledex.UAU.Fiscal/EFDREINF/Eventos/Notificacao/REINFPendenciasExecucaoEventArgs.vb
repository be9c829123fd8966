' Holds either one pending message or a list of them, and the constructor used decides which.
' Mensagem(Index) reads both modes the same way, and QuantidadeMensagens gives the valid index
' range.
Namespace EFDREINF.Eventos.Notificacao
Public Class REINFPendenciasExecucaoEventArgs
    Inherits EventArgs

    Private _ListaMensagem As List(Of String)
    Private _Mensagem As String
    Private _QuantidadeMensagens As Integer

    ''' <summary>
    ''' Single-message mode: there is no list, and the count is fixed at 1.
    ''' </summary>
    Sub New(ByVal Mensagem As String)

        _Mensagem = Mensagem
        _ListaMensagem = Nothing
        _QuantidadeMensagens = 1

    End Sub

    Sub New(ByVal ListaMensagens As List(Of String))

        _ListaMensagem = ListaMensagens
        _Mensagem = String.Empty
        ' The count is read once here, so ListaMensagens must not be Nothing. Later changes to the
        ' caller's list do not update QuantidadeMensagens.
        _QuantidadeMensagens = ListaMensagens.Count

    End Sub

    ''' <summary>
    ''' In list mode this returns an empty string; use the indexed overload instead.
    ''' </summary>
    Public ReadOnly Property Mensagem() As String
        Get
            Return _Mensagem
        End Get
    End Property

    Public ReadOnly Property Mensagem(ByVal Index As Integer) As String
        Get
            Return RetornaMensagem(Index)
        End Get
    End Property

    Public ReadOnly Property QuantidadeMensagens() As Integer
        Get
            Return _QuantidadeMensagens
        End Get
    End Property

    Private Function RetornaMensagem(ByVal Index As Integer) As String

        ' Out-of-range indexes return an empty string instead of throwing. With one message, index
        ' 0 returns it and index 1 returns empty. With a list of 3, index 2 returns the third
        ' item, while 3 or -1 return empty.
        If Index < 0 Or Index >= QuantidadeMensagens Then
            RetornaMensagem = String.Empty

        ElseIf QuantidadeMensagens = 1 AndAlso _ListaMensagem Is Nothing Then
            RetornaMensagem = _Mensagem

        ElseIf Not _ListaMensagem Is Nothing Then
            RetornaMensagem = _ListaMensagem(Index)

        Else
            RetornaMensagem = String.Empty

        End If

    End Function


End Class
End Namespace
