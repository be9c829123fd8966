' Asks whether a given user holds the requested EnumPermissaoUAU permission on a program.
Namespace UAUApi.Models.Seguranca
    Public Class ChecarPermissaoMobRequest
        Public Property programa As String
        Public Property permissao_solicitada As Models.Seguranca.EnumPermissaoUAU
        Public Property usuario As String
    End Class
End Namespace
