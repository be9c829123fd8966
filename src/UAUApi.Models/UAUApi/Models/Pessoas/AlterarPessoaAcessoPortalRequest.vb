' Input for changing a person's portal login, password and e-mail.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
Public Class AlterarPessoaAcessoPortalRequest

    ''' <summary>
    ''' An Integer is never null, so an omitted code arrives as 0.
    ''' </summary>
    <Required(ErrorMessage:="O {0} é obrigatório", AllowEmptyStrings:=False)>
    Public Property codigo_pessoa As Integer

    Public Property login As String

    Public Property senha As String

    Public Property email As String

End Class
End Namespace
