''' <summary>
''' Program codes checked by GerPermissoes.UsuarioPossuiPermissao.
''' </summary>
Public Class OpcoesPermissoes
    Public Const FLACORDOTRAB As String = "FLACORDOTRAB"
End Class
