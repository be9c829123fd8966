' Request shapes for a UAU user's BI configuration: one sets BI credentials with an Excluir flag,
' one updates per-user term flags chosen by a Tipo byte, and one names the user whose
' configuration is read.
Option Strict On
Option Explicit On

Namespace UAUApi.Models.ConfigGerais

    Public Class ConfigUserBIUAURequest

        Public Property UsuarioUAU As String
        Public Property UsuarioBI As String
        Public Property SenhaBI As String
        Public Property Excluir As Boolean

    End Class

    Public Class UpdateConfigUsuarioRequest
        Public Property Tipo As Byte
        Public Property UsuarioUAU As String
        Public Property AceitarTermoBIUAU As Boolean
        Public Property TermoBIUAU As Boolean
    End Class

    Public Class RetornarConfigUsuarioRequest

        Public Property UsuarioUAU As String

    End Class

End Namespace
