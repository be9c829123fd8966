' Carries a person's Pix key data back to the caller. Each of its four properties implements the
' IRetornoDadosChavePixPessoa member of the same name, so code typed to that interface can read or
' set them.
Imports Talledex.UAU.ChavePix.AppServices.ChavePixPessoas.Interfaces

Namespace UAUApi.Models.ChavePix
Public Class ChavePixResponse
    Implements IRetornoDadosChavePixPessoa

    Public Property chavePix As String Implements IRetornoDadosChavePixPessoa.chavePix
    Public Property tipoChavePix As Integer Implements IRetornoDadosChavePixPessoa.tipoChavePix
    Public Property chavePixPadrao As Byte Implements IRetornoDadosChavePixPessoa.chavePixPadrao
    Public Property ativoInativo As Byte Implements IRetornoDadosChavePixPessoa.ativoInativo


End Class
End Namespace
