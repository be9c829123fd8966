' Pairs raw file bytes with a nome_arquivo string.
Namespace UAUApi.Models.Anexo
    Public Class TestaFuncionalidadeAnexoRequest

        Public Property file As Byte()
        Public Property nome_arquivo As String

    End Class
End Namespace
