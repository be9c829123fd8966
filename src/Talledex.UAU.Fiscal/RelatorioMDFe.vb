' Collects message lines; GetMensagens returns them as one text, each ending with a line break.
Imports System.Text

Public Class RelatorioMDFe
    Private _Mensagens As New StringBuilder

    Public Function GetMensagens()
        Return _Mensagens.ToString
    End Function

    Public Sub AddMessagem(texto As String)
        _Mensagens.AppendLine(texto)
    End Sub

End Class
