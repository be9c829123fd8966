' Asks for a program permission check with no user field in the request.
Namespace UAUApi.Models.Seguranca
    Public Class ChecarPermissaoRequest
        Public Property programa As String
        Public Property permissao_solicitada As Models.Seguranca.EnumPermissaoUAU
    End Class
End Namespace
