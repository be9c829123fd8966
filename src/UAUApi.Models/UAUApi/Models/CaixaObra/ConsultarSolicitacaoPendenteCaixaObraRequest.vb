' Carries two string filter values, EmpObra and CodFornecedor, with no validation attributes or
' logic.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.CaixaObra
    Public Class ConsultarSolicitacaoPendenteCaixaObraRequest

        Public Property EmpObra As String


        Public Property CodFornecedor As String

    End Class
End Namespace
