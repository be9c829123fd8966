' Result record holding a message, a link and a success flag, filled either through the
' three-argument constructor or property by property.
Option Explicit On
Option Infer Off
Option Strict On

Namespace UAUApi.Models.AtualizacaoAutomatica
Public Class ValidadeAtendimentoSiteTalledex

    ''' <summary>
    ''' Leaves Mensagem and Link as Nothing and Sucesso as False until set.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal mensagemRetorno As String, ByVal linkRetorno As String, ByVal sucessoRetorno As Boolean)
        Mensagem = mensagemRetorno
        Link = linkRetorno
        Sucesso = sucessoRetorno
    End Sub

    Public Property Mensagem As String

    Public Property Link As String

    Public Property Sucesso As Boolean
End Class
End Namespace
