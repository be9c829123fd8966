' Two-member query request whose members carry Required, so DataAnnotations validation rejects a
' missing login_usu.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
    Public Class ConsultarMedicoesGeradasPorStatusRequest
        <Required>
        Public Property status_med As Integer
        ''' <summary>
        ''' For a String, Required by default also rejects empty or whitespace-only text.
        ''' </summary>
        <Required>
        Public Property login_usu As String
    End Class
End Namespace
