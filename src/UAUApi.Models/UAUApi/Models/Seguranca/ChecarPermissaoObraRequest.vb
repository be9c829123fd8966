' Asks whether the requested permission on a program holds within one company and work.
Namespace UAUApi.Models.Seguranca
    Public Class ChecarPermissaoObraRequest
        Public Property empresa As Short
        Public Property obra As String
        Public Property programa As String
        Public Property permissao_solicitada As Models.Seguranca.EnumPermissaoUAU
    End Class
End Namespace
